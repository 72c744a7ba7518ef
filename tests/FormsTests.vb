''' <summary>Options, the window, the second screen, the About screen and the maintenance forms.</summary>
Public Class FormsTests
    Implements IDisposable

    ''' <summary>
    ''' xUnit makes a new FormsTests for each test and disposes it afterwards, so each test gets its
    ''' own WmStates, with its own X connection and watcher thread, for as long as that test runs.
    ''' </summary>
    Private ReadOnly wm As New WmStates

    ''' <summary>
    ''' Sets the watcher's stop flag and waits for it, so the X connection is closed before the next
    ''' test opens another.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        wm.Dispose()
    End Sub

    Private Const NonPublic As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic

    ''' <summary>
    ''' Reads a private instance field through reflection. Pass t when the field is declared on a
    ''' base class, as with FileDialog's fields in the SaveFileDialog case, because GetField with
    ''' these flags does not look at private fields of base types. A wrong name makes GetField
    ''' return Nothing, and the GetValue call then throws.
    ''' </summary>
    Private Shared Function Field(o As Object, name As String, Optional t As Type = Nothing) As Object
        Return If(t, o.GetType()).GetField(name, NonPublic).GetValue(o)
    End Function

    ''' <summary>A left click on a switch: pressed and released over it.</summary>
    Private Shared Sub Flip(c As Control)
        ' Press and release share one point, the control's centre. That keeps the release inside
        ' ClientRectangle, which tsaOnOff's OnMouseUp requires before it flips and raises
        ' ActiveChanged.
        Dim e As New MouseEventArgs(MouseButtons.Left, 1, c.Width \ 2, c.Height \ 2, 0)
        Raise(c, "OnMouseDown", e)
        Raise(c, "OnMouseUp", e)
    End Sub

    ''' <summary>
    ''' Config.xml is read again from disk on each call, so the result shows what was written to the
    ''' file. Values come back space-joined in the order of keys, e.g. Saved("Maximize", "AutLoad")
    ''' gives "True True". A key with no matching element leaves SelectSingleNode with Nothing, and
    ''' .Value then throws.
    ''' </summary>
    Private Shared Function Saved(ParamArray keys() As String) As String
        Dim doc As New Xml.XmlDocument
        doc.Load(IO.Path.Combine(UI.Dir, "Config.xml"))
        Return String.Join(" ", keys.Select(Function(k) doc.SelectSingleNode("*/*[@key='" & k & "']/@value").Value))
    End Function

    ''' <summary>
    ''' Runs body on the UI thread with a Main started on program. A "no program" dialog left up is
    ''' hidden after a while, so that a failed load fails the test instead of hanging it.
    ''' </summary>
    Private Shared Sub WithMain(program As String, body As Action(Of lorveTo.Main))
        UI.Run(Sub()
            Configure(program)
            Dim oMain As New lorveTo.Main
            ' A Windows Forms timer ticks on the thread that runs the message loop. Every 3000 ms
            ' it hides whatever Seleccion forms are open, so a blocking dialog cannot stall the
            ' body indefinitely.
            Dim guard As New Windows.Forms.Timer With {.Interval = 3000}
            AddHandler guard.Tick, Sub() Application.OpenForms.OfType(Of lorveTo.Seleccion)().ToList().ForEach(Sub(f) f.Hide())
            guard.Start()
            Try
                oMain.Show()
                UI.Pump(400)
                body(oMain)
            Finally
                ' The timer is disposed before Main so that no tick fires during teardown. Both
                ' are disposed even when an assertion in body throws.
                guard.Dispose()
                oMain.Dispose()
            End Try
        End Sub)
    End Sub

    ''' <summary>Answers the next Mono common dialog (a DialogForm) of type T.</summary>
    Private Shared Sub AnswerDialog(Of T)(reply As Action(Of T))
        ' The match goes by the runtime type name and by the private owner field, which points
        ' back to the CommonDialog object of type T that the reply then receives.
        UI.Answer(Function(f) f.GetType().Name = "DialogForm" AndAlso TypeOf Field(f, "owner") Is T,
                  Sub(f) reply(CType(Field(f, "owner"), T)))
    End Sub

    ''' <summary>
    ''' Node texts joined by spaces, e.g. "Mañana Noche" for two sessions.
    ''' </summary>
    Private Shared Function Names(nodes As TreeNodeCollection) As String
        Return String.Join(" ", nodes.Cast(Of TreeNode).Select(Function(n) n.Text))
    End Function

    ''' <summary>Opens Options from Main's menu, clicks the named switches and closes it.</summary>
    Private Shared Sub Opciones(oMain As lorveTo.Main, ParamArray switches() As String)
        ' The handler is set up before mnuOpcs is clicked, so it is in place when Options appears.
        ' Names in switches that match no control on the form are skipped silently by the Where
        ' filter.
        UI.Answer(Function(f) TypeOf f Is lorveTo.Options,
            Sub(f)
                For Each c As Control In UI.Controls(f).Where(Function(x) switches.Contains(x.Name))
                    Flip(c)
                Next
                f.Close()
            End Sub)
        oMain.mnuOpcs.PerformClick()
        UI.Pump(400)
    End Sub

    <Fact>
    Public Sub OptionsSaveEachSwitchAndMainAppliesThemOnClose()
        WithMain("prog.xml", Sub(oMain)
            oMain.tvSessions.SelectedNode = oMain.tvSessions.Nodes(0).Nodes(0).Nodes(0)
            ' Six switches are flipped, but eight keys are checked. The first six read True True
            ' False False False True, so Maximize, AutLoad and IconThemes went from off to on, and
            ' Video_Track, Video_Menu and Video_Keys from on to off. Fullscreen and SimpleUI were
            ' not touched and stay False.
            Opciones(oMain, "toMaximize", "toCarga", "toTrack", "toMenu", "toKeys", "toIcon")
            Assert.Equal("True True False False False True False False",
                         Saved("Maximize", "AutLoad", "Video_Track", "Video_Menu", "Video_Keys", "IconThemes", "Fullscreen", "SimpleUI"))
            ' With Video_Menu off, paVideo is left with no context menu. The other asserts check
            ' that Main applied the maximize and icon-view settings once Options closed.
            Assert.Null(oMain.paVideo.ContextMenuStrip)
            Assert.Equal(FormWindowState.Maximized, oMain.WindowState)
            Assert.Equal(FormBorderStyle.Sizable, oMain.FormBorderStyle)
            Assert.Equal(View.LargeIcon, oMain.lvTemas.View)

            ' Each switch comes up as saved: these go back.
            Opciones(oMain, "toMaximize", "toMenu", "toIcon")
            ' A second flip of the same three switches restores their first values, which shows
            ' that Options opens with each switch showing its saved state.
            Assert.Equal("False True False", Saved("Maximize", "Video_Menu", "IconThemes"))
            Assert.Same(oMain.mnuVideo, oMain.paVideo.ContextMenuStrip)
            Assert.Equal(FormWindowState.Normal, oMain.WindowState)
            ' IconThemes off gives the Tile view instead of LargeIcon.
            Assert.Equal(View.Tile, oMain.lvTemas.View)

            ' Both switches start off, so one flip each turns them on. Full screen sets the
            ' private bFull flag and maximizes the window, and the simple interface hides mnuOpcs.
            Opciones(oMain, "toFullScreen", "toSimpleUI")
            Assert.Equal("True True", Saved("Fullscreen", "SimpleUI"))
            Assert.True(CBool(Field(oMain, "bFull")))
            Assert.Equal(FormWindowState.Maximized, oMain.WindowState)
            Assert.False(oMain.mnuOpcs.Available)
        End Sub)
    End Sub

    <Fact>
    Public Sub FullScreenButtonAndBackToANormalWindow()
        WithMain("prog.xml", Sub(oMain)
            oMain.btFull.PerformClick()
            UI.Pump(400)
            ' bFull is a private field, read through reflection.
            Assert.True(CBool(Field(oMain, "bFull")))
            ' The size kept is the normal window's, not the maximized one.
            Dim normal As Size = CType(Field(oMain, "oOriginalSize"), Size)
            ' MainWidth and MainHeight must equal the private oOriginalSize, i.e. the size from
            ' before maximizing.
            Assert.Equal(normal.Width & " " & normal.Height, Saved("MainWidth", "MainHeight"))
            Assert.Equal(FormBorderStyle.None, oMain.FormBorderStyle)
            Assert.Equal(FormWindowState.Maximized, oMain.WindowState)
            Assert.False(oMain.btFull.Visible)

            ' Setting the window back to Normal is enough to leave full screen: the flag clears,
            ' the border returns and the hidden controls reappear.
            oMain.WindowState = FormWindowState.Normal
            UI.Pump(400)
            Assert.False(CBool(Field(oMain, "bFull")))
            Assert.Equal(FormBorderStyle.Sizable, oMain.FormBorderStyle)
            Assert.True(oMain.btFull.Visible And oMain.SplitContainer1.Visible)
        End Sub)
    End Sub

    <Fact>
    Public Sub SplittersAndSizeAreSavedAndRestoredAtTheNextStart()
        WithMain("prog.xml", Sub(oMain)
            oMain.Size = New Size(900, 600)
            UI.Pump(200)
            oMain.SplitContainer1.SplitterDistance = 400
            oMain.SplitContainer2.SplitterDistance = 150
            UI.Pump(200)
            ' All four values are already in the file while the first Main is still open.
            Assert.Equal("400 150 900 600", Saved("Split1Distance", "Split2Distance", "MainWidth", "MainHeight"))
            ' A second Main built after the save must take the splitter distances and the size
            ' from Config.xml at start. Using disposes it before the outer Main.
            Using again As New lorveTo.Main
                again.Show()
                UI.Pump(400)
                Assert.Equal({400, 150}, {again.SplitContainer1.SplitterDistance, again.SplitContainer2.SplitterDistance})
                Assert.Equal(New Size(900, 600), again.Size)
            End Using
        End Sub)
    End Sub

    ' With one screen the projection window only gets a sizable border: this run always has two.
    <Fact>
    Public Sub ProjectionWindowOpensFullScreenOnTheSecondScreen()
        WithMain("prog.xml", Sub(oMain)
            Dim oVideo As Form = CType(Field(oMain, "oVideo"), Form)
            ' First throws when no screen is non-primary, which would fail the test on a
            ' single-screen run.
            Dim second As Screen = Screen.AllScreens.First(Function(s) Not s.Primary)
            Assert.True(oVideo.Visible)
            ' The window's top-left corner must match the second screen's bounds origin, not a
            ' point on the primary screen.
            Assert.Equal(second.Bounds.Location, oVideo.Location)
            Assert.True(myPlayer.Display.FullScreen)
        End Sub)
    End Sub

    <Fact>
    Public Sub AboutScreenSwitchesTheSimpleInterface()
        WithMain("prog.xml", Sub(oMain)
            ' Two rounds: SimpleUI starts False, so the first flip saves True and the second saves
            ' False again. The expected value follows the loop variable.
            For Each simple As Boolean In {True, False}
                ' Set inside the handler and checked after the About screen has closed.
                Dim modal As Boolean = False, enabled As Boolean = False
                UI.Answer(Function(f) TypeOf f Is lorveTo.SplashScreen,
                    Sub(f)
                        modal = f.Modal
                        enabled = CType(f, lorveTo.SplashScreen).toSimpleUI.Enabled
                        Flip(CType(f, lorveTo.SplashScreen).toSimpleUI)
                        f.Close()
                    End Sub)
                ' btInfo is a private control on the header, so its OnClick is raised through
                ' reflection instead of clicking it.
                Raise(CType(Field(oMain.TsaFlatFormHeader1, "btInfo"), Control), "OnClick", EventArgs.Empty)
                UI.Pump(200)
                ' And evaluates both sides, so a failure does not show which one was false.
                Assert.True(modal And enabled)
                Assert.Equal(simple.ToString, Saved("SimpleUI"))
                ' In simple mode all four menu items become unavailable, and they come back when
                ' it is turned off.
                Assert.All({oMain.mnuAbrir, oMain.mnuNuevo, oMain.mnuOpcs, oMain.mnuMant}, Sub(m) Assert.Equal(Not simple, m.Available))
            Next
        End Sub)
    End Sub

    <Fact>
    Public Sub MaintenanceSavesAnEditedProgramAndRefusesAnotherRoot()
        WithMain("prog.xml", Sub(oMain)
            Dim file As String = GetFullPath(Conf_Program)
            ' Kept so the test can show that a refused save leaves the file byte for byte
            ' unchanged.
            Dim original As String = IO.File.ReadAllText(file)
            Dim stayed As Boolean = False
            UI.Answer(Function(f) TypeOf f Is lorveTo.Maintenance,
                Sub(f)
                    Dim m As lorveTo.Maintenance = CType(f, lorveTo.Maintenance)
                    ' A well-formed document whose root is not PROGRAMA.
                    m.txtXML.Text = "<OTRO NOMBRE=""x"" />"
                    ' The message box that the refused save raises is answered before btGuardar is
                    ' clicked.
                    UI.AnswerMessage("OK", "Aceptar")
                    m.btGuardar.PerformClick()
                    ' A refused save keeps the form open and leaves ReloadXML False.
                    stayed = m.Visible AndAlso Not m.ReloadXML
                    m.Close()
                End Sub)
            oMain.mnuMant.PerformClick()
            Assert.True(stayed)
            Assert.Equal(original, IO.File.ReadAllText(file))

            UI.Answer(Function(f) TypeOf f Is lorveTo.Maintenance,
                Sub(f)
                    Dim m As lorveTo.Maintenance = CType(f, lorveTo.Maintenance)
                    ' Renames the second session from Tarde to Noche. The tree check below shows
                    ' that Main reloaded the program after a valid save.
                    m.txtXML.Text = m.txtXML.Text.Replace("NOMBRE=""Tarde""", "NOMBRE=""Noche""")
                    m.btGuardar.PerformClick()
                End Sub)
            oMain.mnuMant.PerformClick()
            UI.Pump(200)
            Assert.Equal("Mañana Noche", Names(oMain.tvSessions.Nodes(0).Nodes(0).Nodes))
            Assert.Contains("NOMBRE=""Noche""", IO.File.ReadAllText(file))
        End Sub)
    End Sub

    <Fact>
    Public Sub NewProgramFromAFolderOfFiles()
        Dim folder As String = IO.Path.Combine(UI.Dir, "carpeta")
        ' Deleted recursively and made again, so each run starts from exactly the two copied
        ' files.
        If IO.Directory.Exists(folder) Then IO.Directory.Delete(folder, True)
        IO.Directory.CreateDirectory(folder)
        IO.File.Copy(DataFile("img.png"), IO.Path.Combine(folder, "img.png"))
        IO.File.Copy(DataFile("s.mp3"), IO.Path.Combine(folder, "s.mp3"))
        WithMain("prog.xml", Sub(oMain)
            AnswerDialog(Of FolderBrowserDialog)(
                Sub(d)
                    d.SelectedPath = folder
                    ' okButton is a private field of Mono's folder dialog.
                    CType(Field(d, "okButton"), Button).PerformClick()
                End Sub)
            oMain.mnuNuevo.PerformClick()
            UI.Pump(300)
            Dim programa As String = IO.Path.Combine(folder, "programa.xml")
            Assert.True(IO.File.Exists(programa))
            ' The new programa.xml, written inside the chosen folder, becomes the current Program.
            Assert.Equal(programa, GetFullPath(GetKey("Program")))
            Dim session As TreeNode = oMain.tvSessions.Nodes(0).Nodes(0)
            ' The new program's session takes the folder's name and is selected.
            Assert.Equal("carpeta", session.Text)
            Assert.Same(session, oMain.tvSessions.SelectedNode)
            ' Sorted first, because the order in which the files are listed is not fixed.
            Assert.Equal({"img.png", "s.mp3"}, oMain.lvTemas.Items.Cast(Of ListViewItem).Select(Function(i) i.Text).OrderBy(Function(s) s))
        End Sub)
    End Sub

    <Fact>
    Public Sub WithoutAProgramChoiceBMakesANewOne()
        Dim target As String = IO.Path.Combine(UI.Dir, "nuevo.xml")
        ' Mono's file dialog opens on the desktop folder, and stops on a message where it is missing.
        IO.Directory.CreateDirectory(Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory))
        ' File.Delete does not throw when the file is absent, so a first run needs no check.
        IO.File.Delete(target)
        ' Both answers are set up in a run of their own, before the Main that triggers them is
        ' created.
        UI.Run(Sub()
            UI.Answer(Function(f) TypeOf f Is lorveTo.Seleccion,
                Sub(f)
                    ' Index 1 is choice B in the Seleccion list. The choice takes effect on the
                    ' raised OnClick, not on the change of selection.
                    CType(f, lorveTo.Seleccion).ListBox1.SelectedIndex = 1
                    Raise(CType(f, lorveTo.Seleccion).ListBox1, "OnClick", EventArgs.Empty)
                End Sub)
            AnswerDialog(Of SaveFileDialog)(
                Sub(d)
                    ' Both fields are declared on FileDialog, so t is passed to Field.
                    CType(Field(d, "fileNameComboBox", GetType(FileDialog)), ComboBox).Text = target
                    CType(Field(d, "openSaveButton", GetType(FileDialog)), Button).PerformClick()
                End Sub)
        End Sub)
        ' An empty program name leaves no program configured, which brings up Seleccion and leads
        ' to the answers set up above.
        WithMain("", Sub(oMain)
            ' Single throws unless choice B left exactly one Maintenance form open.
            Dim m As lorveTo.Maintenance = Application.OpenForms.OfType(Of lorveTo.Maintenance)().Single()
            ' The template offered for a new program has PROGRAMA as its root.
            Assert.StartsWith("<PROGRAMA", m.txtXML.Text)
            m.btGuardar.PerformClick()
            UI.Pump(300)
            Assert.True(IO.File.Exists(target))
            Assert.Equal(target, GetFullPath(GetKey("Program")))
            ' The new program opens with its default title and a single session, "Sesión 1".
            Assert.Equal("Nuevo programa", oMain.TsaFlatFormHeader1.TitleText)
            Assert.Equal("Sesión 1", Names(oMain.tvSessions.Nodes(0).Nodes))
        End Sub)
    End Sub

    ''' <summary>
    ''' Xvfb has no window manager: this answers the forms' (un)maximize requests (_NET_WM_STATE
    ''' messages to the root window) as one would, on its own X connection.
    ''' </summary>
    Private NotInheritable Class WmStates
        Implements IDisposable

        ''' <summary>
        ''' Xlib functions, bound through Declare to the shared library by name.
        ''' </summary>
        Private Declare Function XOpenDisplay Lib "libX11.so.6" (n As IntPtr) As IntPtr
        Private Declare Function XCloseDisplay Lib "libX11.so.6" (d As IntPtr) As Integer
        Private Declare Function XDefaultRootWindow Lib "libX11.so.6" (d As IntPtr) As IntPtr
        Private Declare Function XInternAtom Lib "libX11.so.6" (d As IntPtr, n$, only As Boolean) As IntPtr
        Private Declare Function XSelectInput Lib "libX11.so.6" (d As IntPtr, w As IntPtr, mask As IntPtr) As Integer
        Private Declare Function XPending Lib "libX11.so.6" (d As IntPtr) As Integer
        Private Declare Function XNextEvent Lib "libX11.so.6" (d As IntPtr, ev As IntPtr) As Integer
        ''' <summary>
        ''' Format 32 data is passed as an IntPtr array because Xlib holds 32-bit format items in C
        ''' longs, which are 64 bits wide here.
        ''' </summary>
        Private Declare Function XChangeProperty Lib "libX11.so.6" (d As IntPtr, w As IntPtr, p As IntPtr, t As IntPtr, f%, m%, data As IntPtr(), n%) As Integer
        Private Declare Function XMoveResizeWindow Lib "libX11.so.6" (d As IntPtr, w As IntPtr, x%, y%, cx%, cy%) As Integer
        Private Declare Function XGetGeometry Lib "libX11.so.6" (d As IntPtr, w As IntPtr, ByRef r As IntPtr, ByRef x%, ByRef y%, ByRef cx%, ByRef cy%, ByRef b%, ByRef depth%) As Integer

        ''' <summary>
        ''' Fields initialize in declaration order, so d is opened before root and the atoms use it.
        ''' A zero display name makes Xlib use the DISPLAY variable.
        ''' </summary>
        Private ReadOnly d As IntPtr = XOpenDisplay(IntPtr.Zero), root As IntPtr = XDefaultRootWindow(d)
        ''' <summary>
        ''' With only_if_exists False, each atom is created if it does not exist yet.
        ''' </summary>
        Private ReadOnly state As IntPtr = XInternAtom(d, "_NET_WM_STATE", False)
        Private ReadOnly horz As IntPtr = XInternAtom(d, "_NET_WM_STATE_MAXIMIZED_HORZ", False)
        Private ReadOnly vert As IntPtr = XInternAtom(d, "_NET_WM_STATE_MAXIMIZED_VERT", False)
        ''' <summary>
        ''' The geometry each window had before it was maximized. Having an entry means the window
        ''' counts as maximized.
        ''' </summary>
        Private ReadOnly normal As New Dictionary(Of IntPtr, Rectangle)
        ''' <summary>
        ''' A background thread, so it cannot keep the test process alive.
        ''' </summary>
        Private ReadOnly worker As New Threading.Thread(AddressOf Work) With {.IsBackground = True}
        Private stopping As Boolean

        Public Sub New()
            XSelectInput(d, root, New IntPtr(&H80000)) ' SubstructureNotifyMask
            ' The thread starts after SelectInput, so no message that arrives after construction
            ' is missed.
            worker.Start()
        End Sub

        ''' <summary>
        ''' XGetGeometry fills x, y, width and height. r gets the root window and b the border
        ''' width; neither is used, and neither is the return value.
        ''' </summary>
        Private Function Geometry(w As IntPtr) As Rectangle
            Dim r As IntPtr, x, y, cx, cy, b, depth As Integer
            XGetGeometry(d, w, r, x, y, cx, cy, b, depth)
            Return New Rectangle(x, y, cx, cy)
        End Function

        Private Sub Work()
            ' 192 bytes holds an XEvent, which Xlib pads to 24 longs.
            Dim ev As IntPtr = Marshal.AllocHGlobal(192)
            While Not stopping
                While XPending(d) > 0 ' XPending also sends what was asked before
                    XNextEvent(d, ev)
                    ' A ClientMessage (33): window at 32, message_type at 40, data.l (action, atom, atom) from 56.
                    If Marshal.ReadInt32(ev) <> 33 OrElse Marshal.ReadIntPtr(ev, 40) <> state OrElse
                       Not {horz, vert}.Contains(Marshal.ReadIntPtr(ev, 64)) Then Continue While
                    ' The window named in the message, not the window the event was delivered to.
                    Dim w As IntPtr = Marshal.ReadIntPtr(ev, 32)
                    Dim action As Long = Marshal.ReadInt64(ev, 56) ' 0 remove, 1 add, 2 toggle
                    ' Add or toggle on a window not yet maximized: its geometry is saved, the
                    ' state is set, and the window is stretched to the root's size at 0,0. A
                    ' toggle on a window that is maximized falls to the restore branch. Add on an
                    ' already-maximized window and remove on a normal one do nothing.
                    If action <> 0 AndAlso Not normal.ContainsKey(w) Then
                        normal(w) = Geometry(w)
                        ' Mono reads the list in 32-bit steps, so it sees only the first half of
                        ' the 64-bit items: the two atoms are put in twice.
                        XChangeProperty(d, w, state, New IntPtr(4), 32, 0, {horz, vert, horz, vert}, 4)
                        ' The root window's size is the screen size used for a maximized window.
                        Dim s As Rectangle = Geometry(root)
                        XMoveResizeWindow(d, w, 0, 0, s.Width, s.Height)
                    ElseIf action <> 1 AndAlso normal.ContainsKey(w) Then
                        ' An empty list clears the state, so the window no longer reports itself
                        ' maximized.
                        XChangeProperty(d, w, state, New IntPtr(4), 32, 0, {}, 0)
                        XMoveResizeWindow(d, w, normal(w).X, normal(w).Y, normal(w).Width, normal(w).Height)
                        ' Removing the entry lets a later maximize save the geometry afresh.
                        normal.Remove(w)
                    End If
                End While
                ' Polls every 10 ms between batches, which is also how often the stop flag is
                ' checked.
                Threading.Thread.Sleep(10)
            End While
            ' The buffer is freed and the connection closed on this thread after the loop ends, so
            ' no other thread is using them at that point.
            Marshal.FreeHGlobal(ev)
            XCloseDisplay(d)
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            stopping = True
            ' Blocks until Work has left its loop and closed the display.
            worker.Join()
        End Sub
    End Class

End Class

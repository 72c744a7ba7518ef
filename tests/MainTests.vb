''' <summary>The jobs of Main (sessions, topics, media, preview, Abrir programa, the log), as a user does them.</summary>
Public Class MainTests

    ''' <summary>
    ''' Any extra keys are handed to Configure as given, e.g. Open("IconThemes", "True"). The caller
    ''' disposes the returned Main.
    ''' </summary>
    Private Shared Function Open(ParamArray keys() As String) As lorveTo.Main
        Configure("prog.xml", keys)
        Dim oMain As New lorveTo.Main
        oMain.Show()
        UI.Pump(300)
        Return oMain
    End Function

    Private Shared Sub SelectSession(oMain As lorveTo.Main, name As String)
        ' Sessions sit at the third level of the tree, under the first program and its first day.
        ' First throws if no session has that name.
        oMain.tvSessions.SelectedNode = oMain.tvSessions.Nodes(0).Nodes(0).Nodes.Cast(Of TreeNode).First(Function(n) n.Text = name)
        UI.Pump(100)
    End Sub

    Private Shared Sub Choose(list As ListView, text As String)
        ' The selection change is what Main reacts to, so the items are not clicked.
        list.Items.Cast(Of ListViewItem).First(Function(i) i.Text = text).Selected = True
        UI.Pump(100)
    End Sub

    Private Shared Function Texts(list As ListView) As String()
        Return list.Items.Cast(Of ListViewItem).Select(Function(i) i.Text).ToArray()
    End Function

    ''' <summary>Drags topic number source onto topic number target (DragEnter, then DragDrop at its point on screen); gives DragEnter's effect.</summary>
    Private Shared Function Drag(lv As ListView, source As Integer, target As Integer) As DragDropEffects
        ' The data object carries lv.SelectedItems, so the source must be selected before it is
        ' built.
        lv.Items(source).Selected = True
        UI.Pump(100)
        Dim data As New DataObject(lv.SelectedItems)
        Dim r As Rectangle = lv.Items(target).Bounds
        ' DragEventArgs carries screen coordinates, so the centre of the target item is converted
        ' from client coordinates.
        Dim p As Point = lv.PointToScreen(New Point(r.X + r.Width \ 2, r.Y + r.Height \ 2))
        ' Effect starts as None, so after OnDragEnter it shows whether Main's handler allowed the
        ' move. That value is what Drag returns.
        Dim enter As New DragEventArgs(data, 0, p.X, p.Y, DragDropEffects.Move, DragDropEffects.None)
        Raise(lv, "OnDragEnter", enter)
        ' The drop is raised even when the enter was refused. The order check that follows shows
        ' whether the drop changed anything.
        Raise(lv, "OnDragDrop", New DragEventArgs(data, 0, p.X, p.Y, DragDropEffects.Move, DragDropEffects.Move))
        UI.Pump(100)
        Return enter.Effect
    End Function

    <Fact>
    Public Sub SessionListsItsTopicsAndGreysTheOthers()
        UI.Run(Sub()
                   Dim oMain As lorveTo.Main = Open()
                   ' The day node above the sessions, used below to check node colours.
                   Dim viernes As TreeNode = oMain.tvSessions.Nodes(0).Nodes(0)
                   SelectSession(oMain, "Mañana")
                   Assert.Equal(View.Tile, oMain.lvTemas.View)
                   Assert.Equal({"Imagen", "Videos", "Audio"}, Texts(oMain.lvTemas))
                   ' The selected session turns black, while the day and the other session stay
                   ' gray.
                   Assert.Equal({Color.Gray, Color.Black, Color.Gray}, {viernes.ForeColor, viernes.Nodes(0).ForeColor, viernes.Nodes(1).ForeColor})
                   ' Hovering over a topic puts its description into ToolTip2 for the whole list.
                   Raise(oMain.lvTemas, "OnItemMouseHover", New ListViewItemMouseHoverEventArgs(oMain.lvTemas.Items(1)))
                   Assert.Equal("Datos de los videos", oMain.ToolTip2.GetToolTip(oMain.lvTemas))

                   SelectSession(oMain, "Tarde") ' its first topic has no NOMBRE: no item
                   Assert.Equal(View.LargeIcon, oMain.lvTemas.View)
                   Assert.Equal({"Foto de la tarde", "Video de la tarde"}, Texts(oMain.lvTemas))
                   ' With IconThemes off, a topic can still carry its own image key, and that
                   ' image is added to ImageList3. A topic without one falls back to index 0.
                   Assert.Equal("i20", oMain.lvTemas.Items(0).ImageKey)
                   Assert.True(oMain.ImageList3.Images.ContainsKey("i20"))
                   Assert.Equal(0, oMain.lvTemas.Items(1).ImageIndex)
                   ' Choosing Tarde moves the black colour from Mañana to Tarde.
                   Assert.Equal({Color.Gray, Color.Black}, {viernes.Nodes(0).ForeColor, viernes.Nodes(1).ForeColor})
                   oMain.Dispose()

                   ' With IconThemes on, Mañana also shows large icons, and its first topic gets
                   ' an image key.
                   oMain = Open("IconThemes", "True")
                   SelectSession(oMain, "Mañana")
                   Assert.Equal(View.LargeIcon, oMain.lvTemas.View)
                   Assert.Equal("i10", oMain.lvTemas.Items(0).ImageKey)
                   Assert.Equal(0, oMain.lvTemas.Items(1).ImageIndex)
                   oMain.Dispose()
               End Sub)
    End Sub

    <Fact>
    Public Sub DraggedTopicMovesOnlyInAnOrderedSession()
        UI.Run(Sub()
                   Dim oMain As lorveTo.Main = Open()
                   SelectSession(oMain, "Mañana")
                   ' In Mañana, dragging item 2 onto item 0 is allowed: Imagen, Videos, Audio
                   ' becomes Audio, Imagen, Videos. Dragging item 0 onto item 1 then gives Imagen,
                   ' Audio, Videos.
                   Assert.Equal(DragDropEffects.Move, Drag(oMain.lvTemas, 2, 0))
                   Assert.Equal({"Audio", "Imagen", "Videos"}, Texts(oMain.lvTemas))
                   Drag(oMain.lvTemas, 0, 1)
                   Assert.Equal({"Imagen", "Audio", "Videos"}, Texts(oMain.lvTemas))

                   SelectSession(oMain, "Tarde")
                   ' Tarde refuses the drag at DragEnter, and the drop leaves its order unchanged.
                   Assert.Equal(DragDropEffects.None, Drag(oMain.lvTemas, 1, 0))
                   Assert.Equal({"Foto de la tarde", "Video de la tarde"}, Texts(oMain.lvTemas))
                   oMain.Dispose()
               End Sub)
    End Sub

    <Fact>
    Public Sub TopicListsItsMediaAndAutLoadLoadsTheFirst()
        UI.Run(Sub()
                   Dim oMain As lorveTo.Main = Open()
                   SelectSession(oMain, "Mañana")
                   Choose(oMain.lvTemas, "Imagen")
                   Assert.Equal({"Tema"}, Texts(oMain.lvMedia))
                   Choose(oMain.lvTemas, "Audio")
                   Assert.Equal({"Video"}, Texts(oMain.lvMedia))
                   Choose(oMain.lvTemas, "Videos")
                   ' Item texts are compared exactly as Main shows them in the list.
                   Assert.Equal({"Con fina", "Bucle", "Sin fina", "Falta", "Fotograf"}, Texts(oMain.lvMedia))
                   ' The thumbnail of Fotografia is in the list once, however often the topic is chosen.
                   Dim thumbnails As Integer = oMain.lvMedia.LargeImageList.Images.Count
                   ' With AutLoad off, choosing a topic neither selects nor plays a medium.
                   Assert.Equal(0, oMain.lvMedia.SelectedItems.Count)
                   Assert.False(myPlayer.Playing)

                   ' Changed while Main is open. It takes effect on the next choice of topic.
                   SetKey("AutLoad", "True")
                   Choose(oMain.lvTemas, "Audio")
                   Choose(oMain.lvTemas, "Videos")
                   Assert.Equal(thumbnails, oMain.lvMedia.LargeImageList.Images.Count)
                   ' AutLoad selects the first medium and loads it without playing it; btPlay
                   ' starts the projection.
                   Assert.True(oMain.lvMedia.Items(0).Selected)
                   Assert.Equal("Cargado: Con final (a.mp4)", oMain.lblMediaName.Text)
                   oMain.btPlay.PerformClick()
                   UI.Pump(200)
                   Assert.Equal("Proyectando: Con final (a.mp4)", oMain.lblMediaName.Text)
                   Assert.True(myPlayer.Playing AndAlso Not myPlayer.Paused)
                   ' Clearing the topic selection stops playback.
                   oMain.lvTemas.SelectedItems(0).Selected = False
                   UI.Pump(100)
                   Assert.False(myPlayer.Playing)
                   oMain.Dispose()
               End Sub)
    End Sub

    <Fact>
    Public Sub MediumOpensThePreviewWithCtrlOrWhileAVideoPlays()
        UI.Run(Sub()
                   Dim oMain As lorveTo.Main = Open()
                   SelectSession(oMain, "Mañana")
                   Choose(oMain.lvTemas, "Videos")
                   Dim shown As New List(Of String)
                   ' Each call sets up one answer for the next Preview. It records "title|picture
                   ' visible|video controls visible" and closes the form.
                   Dim answer = Sub() UI.Answer(Function(f) TypeOf f Is lorveTo.Preview,
                                                Sub(f)
                                                    Dim pv As lorveTo.Preview = CType(f, lorveTo.Preview)
                                                    shown.Add(pv.DormevanFlatFormHeader1.TitleText & "|" & pv.picImage.Visible & "|" & pv.tsVideo.Visible)
                                                    f.Close()
                                                End Sub)
                   ' xdotool holds Ctrl down in the X server itself, because CtrlKeyDown reads the
                   ' real keyboard state rather than any event the test could raise.
                   Process.Start("xdotool", "keydown ctrl").WaitForExit()
                   Try
                       ' Waits up to 1000 ms until the held key is seen. Without it the selection
                       ' below could happen before Ctrl is down.
                       Assert.True(UI.Pump(1000, Function() My.Computer.Keyboard.CtrlKeyDown))
                       answer()
                       Choose(oMain.lvMedia, "Fotograf")
                       UI.Pump(2000, Function() shown.Count = 1)
                   Finally
                       ' Released in Finally, so a failure does not leave Ctrl held for the tests
                       ' that follow.
                       Process.Start("xdotool", "keyup ctrl").WaitForExit()
                   End Try
                   Assert.True(UI.Pump(1000, Function() Not My.Computer.Keyboard.CtrlKeyDown))
                   ' An image: the picture shown, the video controls hidden; Main loads nothing.
                   Assert.Equal({"Preview: img.png|True|False"}, shown)
                   ' Opening the preview loads nothing into Main, so the label stays empty.
                   Assert.Equal("", oMain.lblMediaName.Text)

                   ' A second path to the preview: no Ctrl, but a video is playing, so choosing
                   ' another medium previews it instead of loading it.
                   Choose(oMain.lvMedia, "Sin fina")
                   oMain.btPlay.PerformClick()
                   UI.Pump(100)
                   Assert.Equal("Proyectando: Sin final (a.mp4)", oMain.lblMediaName.Text)
                   answer()
                   Choose(oMain.lvMedia, "Falta")
                   UI.Pump(2000, Function() shown.Count = 2)
                   ' A missing file: only the title tells.
                   Assert.Equal("Preview: nada.mp4 *no existe*|False|True", shown(1))
                   ' The projection keeps going, unaffected by the preview.
                   Assert.Equal("Proyectando: Sin final (a.mp4)", oMain.lblMediaName.Text)
                   Assert.True(myPlayer.Playing)
                   oMain.Dispose()
               End Sub)
    End Sub

    <Fact>
    Public Sub MissingMediumPlaysNothingAndIsLogged()
        UI.Run(Sub()
                   Dim log As String = IO.Path.Combine(Application.StartupPath, "LogVideo.xml")
                   ' The logged text starts with a space and holds the full path, while the labels
                   ' show only the file name.
                   Dim entry As String = " No existe el archivo: " & DataFile("nada.mp4")
                   Dim count = Function()
                                   If Not IO.File.Exists(log) Then Return 0
                                   Dim doc As New Xml.XmlDocument
                                   doc.Load(log)
                                   ' Counts only GetFullPath entries with exactly this text.
                                   Return doc.SelectNodes("//LOG[@PROCESS='GetFullPath']").Cast(Of Xml.XmlElement).Count(Function(x) x.GetAttribute("EVENT") = entry)
                               End Function
                   ' Counted before Main opens, so entries from earlier runs do not matter. The
                   ' test then expects exactly one more.
                   Dim before As Integer = count()
                   Dim oMain As lorveTo.Main = Open()
                   SelectSession(oMain, "Mañana")
                   Choose(oMain.lvTemas, "Videos")
                   Choose(oMain.lvMedia, "Falta")
                   Assert.Equal("No existe el archivo: nada.mp4", oMain.lblMediaName.Text)
                   Assert.Equal("No existe el archivo: nada.mp4", oMain.lblStatus.Text)
                   Assert.False(myPlayer.Playing)
                   Assert.Equal(before + 1, count())
                   oMain.Dispose()
               End Sub)
    End Sub

    <Fact>
    Public Sub AbrirProgramaTakesOnlyAProgramFile()
        UI.Run(Sub()
                   Dim other As String = IO.Path.Combine(UI.Dir, "otro.xml")
                   ' A second valid program with one day, Sábado, to switch to.
                   IO.File.WriteAllText(other, "<PROGRAMA NOMBRE=""Otro""><DIA SESION=""true"" ID=""1"" NOMBRE=""Sábado"" /></PROGRAMA>")
                   Dim oMain As lorveTo.Main = Open()
                   ' Remembered so the test can check that a refused file or a Cancel keeps it as
                   ' the current Program.
                   Dim program As String = GetKey("Program")
                   ' Should the program not be found, the choice of what to do comes up: closed, so that the test fails instead of waiting.
                   Dim done As Boolean = False
                   ' Once done is set, the predicate matches any form and the action does nothing.
                   UI.Answer(Function(f) done OrElse TypeOf f Is lorveTo.Seleccion, Sub(f) If Not done Then f.Close())
                   Try
                       ' Config.xml comes first and is not a program, so Program and the title
                       ' must stay the same. other is then accepted.
                       For Each chosen As String In {IO.Path.Combine(UI.Dir, "Config.xml"), other}
                           ' The file dialog: the path typed as the file name, then Open.
                           UI.Answer(Function(f) f.Text = "Seleccione el programa",
                                     Sub(f)
                                         ' The editable combo box is where the file name is typed.
                                         UI.Controls(f).OfType(Of ComboBox).First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = chosen
                                         ' Button labels can contain & for mnemonics, which is
                                         ' stripped before comparing.
                                         UI.Controls(f).OfType(Of Button).First(Function(b) b.Text.Replace("&", "") = "Open").PerformClick()
                                     End Sub)
                           oMain.mnuAbrir.PerformClick()
                           UI.Pump(300)
                           ' The dialog keeps the chosen path whether or not Main accepts the
                           ' file.
                           Assert.Equal(chosen, oMain.OpenFileDialog2.FileName)
                           If chosen = other Then
                               Assert.Equal(other, GetKey("Program"))
                               Assert.Equal("Otro", oMain.TsaFlatFormHeader1.TitleText)
                               Assert.Equal({"Sábado"}, oMain.tvSessions.Nodes(0).Nodes.Cast(Of TreeNode).Select(Function(n) n.Text))
                           Else
                               Assert.Equal(program, GetKey("Program"))
                               Assert.Equal("Programa de prueba", oMain.TsaFlatFormHeader1.TitleText)
                           End If
                       Next
                       ' Another program made current, then Cancel: the one the dialog remembers is not taken.
                       SetKey("Program", program)
                       UI.Answer(Function(f) f.Text = "Seleccione el programa",
                                 Sub(f) UI.Controls(f).OfType(Of Button).First(Function(b) b.Text.Replace("&", "") = "Cancel").PerformClick())
                       oMain.mnuAbrir.PerformClick()
                       UI.Pump(300)
                       Assert.Equal(program, GetKey("Program"))
                   Finally
                       ' Set first, so the Seleccion handler can no longer close anything once the
                       ' test is finishing.
                       done = True
                       oMain.Dispose()
                       IO.File.Delete(other)
                   End Try
               End Sub)
    End Sub

End Class

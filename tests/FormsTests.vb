Imports System.Reflection
Imports System.Runtime.InteropServices
Imports System.Threading

''' <summary>The About screen and the maintenance forms.</summary>
Public Class FormsTests

    Private Const Flags As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public

    Private Shared Function Field(o As Object, name As String) As Object
        Dim t As Type = o.GetType()
        While t.GetField(name, Flags) Is Nothing
            t = t.BaseType
        End While
        Return t.GetField(name, Flags).GetValue(o)
    End Function

    Private Shared Sub Raise(c As Control, method As String, e As EventArgs)
        GetType(Control).GetMethod(method, Flags).Invoke(c, {e})
    End Sub

    ''' <summary>A left click on a switch: pressed and released over it.</summary>
    Private Shared Sub Flip(c As Control)
        Dim e As New MouseEventArgs(MouseButtons.Left, 1, c.Width \ 2, c.Height \ 2, 0)
        Raise(c, "OnMouseDown", e)
        Raise(c, "OnMouseUp", e)
    End Sub

    Private Shared Function Saved(key As String) As String
        Dim doc As New Xml.XmlDocument
        doc.Load(IO.Path.Combine(UI.Dir, "Config.xml"))
        Return doc.DocumentElement.SelectSingleNode("*[@key='" & key & "']").Attributes("value").Value
    End Function

    Private Shared Function Started(ParamArray keys() As String) As lorveTo.Main
        Configure("prog.xml", keys)
        Dim oMain As New lorveTo.Main
        oMain.Show()
        UI.Pump(400)
        Return oMain
    End Function

    ''' <summary>Answers a Mono common dialog (its DialogForm) of type T.</summary>
    Private Shared Sub AnswerDialog(Of T)(reply As Action(Of T, Form))
        UI.Answer(Function(f) f.GetType().Name = "DialogForm" AndAlso TypeOf Field(f, "owner") Is T,
                  Sub(f) reply(CType(Field(f, "owner"), T), f))
    End Sub

    Private Shared Function Names(nodes As TreeNodeCollection) As String()
        Return nodes.Cast(Of TreeNode).Select(Function(n) n.Text).ToArray()
    End Function

    ''' <summary>Opens Options from Main's menu, clicks the named switches and closes it.</summary>
    Private Shared Function Opciones(oMain As lorveTo.Main, ParamArray switches() As String) As Dictionary(Of String, Boolean)
        Dim loaded As New Dictionary(Of String, Boolean)
        UI.Answer(Function(f) TypeOf f Is lorveTo.Options,
                  Sub(f)
                      For Each c As tsaControls.tsaOnOff In UI.Controls(f).OfType(Of tsaControls.tsaOnOff)()
                          loaded(c.Name) = c.Active
                          If switches.Contains(c.Name) Then Flip(c)
                      Next
                      f.Close()
                  End Sub)
        oMain.mnuOpcs.PerformClick()
        UI.Pump(400)
        Return loaded
    End Function

    <Fact>
    Public Sub AboutScreenSwitchesTheSimpleInterface()
        UI.Run(Sub()
                   Dim oMain As lorveTo.Main = Started()
                   Dim menus = {oMain.mnuAbrir, oMain.mnuNuevo, oMain.mnuOpcs, oMain.mnuMant}
                   For Each simple As Boolean In {True, False}
                       Dim modal As Boolean = False, enabled As Boolean = False
                       UI.Answer(Function(f) TypeOf f Is lorveTo.SplashScreen,
                                 Sub(f)
                                     modal = f.Modal
                                     Dim sw As lorveTo.SplashScreen = CType(f, lorveTo.SplashScreen)
                                     enabled = sw.toSimpleUI.Enabled
                                     Flip(sw.toSimpleUI)
                                     f.Close()
                                 End Sub)
                       Raise(CType(Field(oMain.TsaFlatFormHeader1, "btInfo"), Control), "OnClick", EventArgs.Empty)
                       UI.Pump(200)
                       Assert.True(modal)
                       Assert.True(enabled)
                       Assert.Equal(simple.ToString, Saved("SimpleUI"))
                       Assert.All(menus, Sub(m) Assert.Equal(Not simple, m.Available))
                   Next
                   oMain.Dispose()
               End Sub)
    End Sub

    <Fact>
    Public Sub MaintenanceSavesAnEditedProgramAndRefusesAnotherRoot()
        UI.Run(Sub()
                   Dim oMain As lorveTo.Main = Started()
                   Dim file As String = GetFullPath(Conf_Program)
                   Dim original As String = IO.File.ReadAllText(file)
                   Dim stayed As Boolean = False
                   UI.Answer(Function(f) TypeOf f Is lorveTo.Maintenance,
                             Sub(f)
                                 Dim m As lorveTo.Maintenance = CType(f, lorveTo.Maintenance)
                                 m.txtXML.Text = "<OTRO NOMBRE=""x"" />"
                                 UI.AnswerMessage("OK", "Aceptar")
                                 m.btGuardar.PerformClick()
                                 stayed = m.Visible AndAlso Not m.ReloadXML
                                 m.Close()
                             End Sub)
                   oMain.mnuMant.PerformClick()
                   Assert.True(stayed)
                   Assert.Equal(original, IO.File.ReadAllText(file))

                   UI.Answer(Function(f) TypeOf f Is lorveTo.Maintenance,
                             Sub(f)
                                 Dim m As lorveTo.Maintenance = CType(f, lorveTo.Maintenance)
                                 m.txtXML.Text = m.txtXML.Text.Replace("NOMBRE=""Tarde""", "NOMBRE=""Noche""")
                                 m.btGuardar.PerformClick()
                             End Sub)
                   oMain.mnuMant.PerformClick()
                   UI.Pump(200)
                   Assert.Equal({"Mañana", "Noche"}, Names(oMain.tvSessions.Nodes(0).Nodes(0).Nodes))
                   Assert.Contains("NOMBRE=""Noche""", IO.File.ReadAllText(file))
                   oMain.Dispose()
               End Sub)
    End Sub

    <Fact>
    Public Sub NewProgramFromAFolderOfFiles()
        UI.Run(Sub()
                   Dim folder As String = IO.Path.Combine(UI.Dir, "carpeta")
                   If IO.Directory.Exists(folder) Then IO.Directory.Delete(folder, True)
                   IO.Directory.CreateDirectory(folder)
                   For Each name As String In {"img.png", "s.mp3"}
                       IO.File.Copy(DataFile(name), IO.Path.Combine(folder, name))
                   Next
                   Dim oMain As lorveTo.Main = Started()
                   AnswerDialog(Of FolderBrowserDialog)(Sub(d, f)
                                                            d.SelectedPath = folder
                                                            CType(Field(d, "okButton"), Button).PerformClick()
                                                        End Sub)
                   oMain.mnuNuevo.PerformClick()
                   UI.Pump(300)
                   Dim programa As String = IO.Path.Combine(folder, "programa.xml")
                   Assert.True(IO.File.Exists(programa))
                   Assert.Equal(programa, GetFullPath(GetKey("Program")))
                   Dim session As TreeNode = oMain.tvSessions.Nodes(0).Nodes(0)
                   Assert.Equal("carpeta", session.Text)
                   Assert.Same(session, oMain.tvSessions.SelectedNode)
                   Assert.Equal({"img.png", "s.mp3"}, oMain.lvTemas.Items.Cast(Of ListViewItem).Select(Function(i) i.Text).OrderBy(Function(s) s))
                   oMain.Dispose()
               End Sub)
    End Sub

    <Fact>
    Public Sub WithoutAProgramChoiceBMakesANewOne()
        UI.Run(Sub()
                   Dim target As String = IO.Path.Combine(UI.Dir, "nuevo.xml")
                   IO.File.Delete(target)
                   Configure("")
                   Dim oMain As New lorveTo.Main
                   UI.Answer(Function(f) TypeOf f Is lorveTo.Seleccion,
                             Sub(f)
                                 Dim s As lorveTo.Seleccion = CType(f, lorveTo.Seleccion)
                                 s.ListBox1.SelectedIndex = 1
                                 Raise(s.ListBox1, "OnClick", EventArgs.Empty)
                             End Sub)
                   AnswerDialog(Of SaveFileDialog)(Sub(d, f)
                                                       CType(Field(d, "fileNameComboBox"), ComboBox).Text = target
                                                       CType(Field(d, "openSaveButton"), Button).PerformClick()
                                                   End Sub)
                   oMain.Show()
                   UI.Pump(400)
                   Dim m As lorveTo.Maintenance = Application.OpenForms.OfType(Of lorveTo.Maintenance)().Single()
                   Assert.StartsWith("<PROGRAMA", m.txtXML.Text)
                   m.btGuardar.PerformClick()
                   UI.Pump(300)
                   Assert.True(IO.File.Exists(target))
                   Assert.Equal(target, GetFullPath(GetKey("Program")))
                   Assert.Equal("Nuevo programa", oMain.TsaFlatFormHeader1.TitleText)
                   Assert.Equal({"Sesión 1"}, Names(oMain.tvSessions.Nodes(0).Nodes))
                   oMain.Dispose()
               End Sub)
    End Sub

End Class

''' <summary>
''' Starts the application as the Visual Basic application framework does and checks the first form
''' under three kinds of settings. With a configured program, the session tree is filled. With no
''' program, a Seleccion choice comes up; its third entry leaves the tree empty and the form still
''' usable. With no Config.xml, a message is shown and Main keeps its designed size. A last test
''' drives the Test form's time check with one valid time and one out-of-range time. Each test fixes
''' the settings first, through Configure or by resetting the module, before Start creates the form.
''' </summary>
Public Class StartTests

    ''' <summary>The start's own main form, as the application framework creates it.</summary>
    Private Shared Function Start() As Form
        Dim app As New lorveTo.My.MyApplication
        Dim base As Type = GetType(Microsoft.VisualBasic.ApplicationServices.WindowsFormsApplicationBase)
        ' OnCreateMainForm is protected in the framework base, so reflection calls it on a fresh
        ' MyApplication. It sets MainForm without starting the application's own message loop;
        ' UI.Run already supplies that loop.
        base.GetMethod("OnCreateMainForm", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(app, Nothing)
        Return CType(base.GetProperty("MainForm", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(app), Form)
    End Function

    <Fact>
    Public Sub MainComesUpWithTheConfiguredProgram()
        UI.Run(Sub()
                   Configure("prog.xml")
                   Dim oMain As lorveTo.Main = CType(Start(), lorveTo.Main)
                   oMain.Show()
                   UI.Pump(500)
                   Assert.Equal("Programa de prueba", oMain.TsaFlatFormHeader1.TitleText)
                   Assert.Equal("PROGRAMA", oMain.tvSessions.Nodes(0).Text)
                   Assert.Equal({"Viernes"}, oMain.tvSessions.Nodes(0).Nodes.Cast(Of TreeNode).Select(Function(n) n.Text))
                   Assert.Equal({"Mañana", "Tarde"}, oMain.tvSessions.Nodes(0).Nodes(0).Nodes.Cast(Of TreeNode).Select(Function(n) n.Text))
                   oMain.Dispose()
               End Sub)
    End Sub

    ''' <summary>Whether the window system lets the user work in the form (Mono disables the other windows while a dialog is modal).</summary>
    Private Shared Function Usable(f As Form) As Boolean
        ' ObjectFromHandle maps the form's handle to Mono's internal Hwnd record, and its Enabled
        ' flag is read through reflection because the type is not public.
        Dim hwnd As Type = GetType(Form).Assembly.GetType("System.Windows.Forms.Hwnd")
        Return CBool(hwnd.GetProperty("Enabled").GetValue(hwnd.GetMethod("ObjectFromHandle").Invoke(Nothing, {f.Handle})))
    End Function

    <Fact>
    Public Sub WithoutProgramTheChoiceComesUpAndCLeavesTheTreeEmpty()
        UI.Run(Sub()
                   Configure("")
                   Dim pregunta As String = Nothing
                   UI.Answer(Function(f) TypeOf f Is lorveTo.Seleccion,
                             Sub(f)
                                 Dim oSeleccion As lorveTo.Seleccion = CType(f, lorveTo.Seleccion)
                                 pregunta = oSeleccion.Pregunta
                                 ' Setting SelectedIndex does not raise Click, so OnClick is
                                 ' raised by hand to make the dialog act on the choice at index 2.
                                 oSeleccion.ListBox1.SelectedIndex = 2
                                 UI.Raise(oSeleccion.ListBox1, "OnClick", EventArgs.Empty)
                             End Sub)
                   Dim oMain As lorveTo.Main = CType(Start(), lorveTo.Main)
                   oMain.Show()
                   UI.Pump(300)
                   Assert.StartsWith("Actualmente no se tiene un programa cargado", pregunta)
                   Assert.Equal(0, oMain.tvSessions.Nodes.Count)
                   ' Once the Seleccion dialog has gone, Main must not be left disabled by it.
                   Assert.True(Usable(oMain))
                   oMain.Dispose()
               End Sub)
    End Sub

    <Fact>
    Public Sub WithoutConfigTheMessageShowsAndMainKeepsItsOwnSize()
        UI.Run(Sub()
                   ' A fresh start: the module's fields back at their first values (Conf_Program has none
                   ' to go back to), and no Config.xml.
                   GetType(lorveTo.Main).Assembly.GetType("lorveTo.modModule").TypeInitializer.Invoke(Nothing, Nothing)
                   Conf_Program = Nothing
                   ' The path sits in a folder that does not exist, so Config.xml can never be
                   ' found there.
                   sConfigPath = IO.Path.Combine(UI.Dir, "no-existe", "Config.xml")
                   ' The answerer is armed before LoadConfig because the message box it raises is
                   ' modal and would block the call until it closes.
                   UI.AnswerMessage("OK", "Aceptar")
                   LoadConfig()
                   UI.Pump(300)
                   Assert.StartsWith("No se ha podido localizar el archivo de configuración", UI.LastMessage)
                   ' With no program loaded, the start raises the Seleccion choice again, and
                   ' closing it lets Main come up.
                   UI.Answer(Function(f) TypeOf f Is lorveTo.Seleccion, Sub(f) f.Close())
                   Dim oMain As lorveTo.Main = CType(Start(), lorveTo.Main)
                   ' The size is read before Show, so equal sizes afterwards show that showing the
                   ' form applied no other size.
                   Dim own As Size = oMain.Size
                   oMain.Show()
                   UI.Pump(300)
                   Assert.Equal(own, oMain.Size)
                   oMain.Dispose()
               End Sub)
    End Sub

    <Fact>
    Public Sub TheTestScreenChecksTimesAgainstTheFormat()
        UI.Run(Sub()
                   Configure("")
                   Dim oTest As New lorveTo.Test
                   oTest.Show()
                   Dim results As New List(Of String)
                   ' 01:02:03 is a well-formed time, while 99:99:99 has minutes and seconds out of
                   ' range, so the first must give OK and the second an error.
                   For Each time As String In {"01:02:03", "99:99:99"}
                       oTest.txtInicio.Text = time
                       UI.AnswerMessage("OK", "Aceptar")
                       oTest.btAplicar.PerformClick()
                       UI.Pump(300)
                       results.Add(UI.LastMessage)
                   Next
                   Assert.Equal("GetTime OK", results(0))
                   Assert.StartsWith("GetTime error: ", results(1))
                   oTest.Dispose()
               End Sub)
    End Sub

End Class

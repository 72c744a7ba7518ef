Imports System.Reflection

Public Class StartTests

    Private Shared Function Start() As Form
        Dim app As New lorveTo.My.MyApplication
        GetType(Microsoft.VisualBasic.ApplicationServices.WindowsFormsApplicationBase).GetMethod("OnCreateMainForm", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(app, Nothing)
        Return CType(GetType(Microsoft.VisualBasic.ApplicationServices.WindowsFormsApplicationBase).GetProperty("MainForm", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(app), Form)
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

End Class

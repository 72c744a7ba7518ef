''' <summary>
''' The startup splash (NoHide False: the start shows it and hides it once Main is up) and the
''' About screen of the header's info button (NoHide True: it stays until the user closes it),
''' where the simple-interface switch can be changed.
''' </summary>
Public Class SplashScreen

    Public NoHide As Boolean = False

    Public ReadOnly Property SimpleUIEnabled As Boolean
        Get
            Return toSimpleUI.Active
        End Get
    End Property

    Private Sub SplashScreen_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        lblVersion.Text = "Versión " & My.Application.Info.Version.ToString(3)
        toSimpleUI.Active = Conf_SimpleUI
        ' The startup splash goes away by itself: only the About screen lets the switch change.
        toSimpleUI.Enabled = NoHide
    End Sub

End Class

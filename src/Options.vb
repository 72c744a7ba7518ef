' Shows the stored settings as toggle controls when the form opens, then sends each later change
' back through SetKey. The Conf_ values are read only at load, and every handler passes its
' toggle's Tag as the key with the new state, so each Tag must name that setting's key.
Imports System.IO, Microsoft.Win32, System.Globalization

Public Class Options

    Private Sub Options_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try

            ' Each toggle takes its starting state from the matching Conf_ value; if assigning
            ' Active raises ActiveChanged, the handlers below also call SetKey here.
            toSimpleUI.Active = Conf_SimpleUI
            toMaximize.Active = Conf_Maximize
            toFullScreen.Active = Conf_Fullscreen
            toCarga.Active = Conf_AutLoad

            toTrack.Active = Conf_Video_Track
            toMenu.Active = Conf_Video_Menu
            toKeys.Active = Conf_Video_Keys

            toIcon.Active = Conf_IconThemes

        Catch ex As Exception
        End Try
    End Sub

    Private Sub toMaximize_ActiveChanged(ByVal Active As Boolean) Handles toMaximize.ActiveChanged
        ' The key is the control's Tag, not its name.
        SetKey(toMaximize.Tag, Active)
    End Sub
    Private Sub toFullScreen_ActiveChanged(ByVal Active As Boolean) Handles toFullScreen.ActiveChanged
        SetKey(toFullScreen.Tag, Active)
    End Sub

    Private Sub toCarga_ActiveChanged(ByVal Active As Boolean) Handles toCarga.ActiveChanged
        SetKey(toCarga.Tag, Active)
    End Sub

    Private Sub toTrack_ActiveChanged(ByVal Active As Boolean) Handles toTrack.ActiveChanged
        SetKey(toTrack.Tag, Active)
    End Sub
    Private Sub toMenu_ActiveChanged(ByVal Active As Boolean) Handles toMenu.ActiveChanged
        SetKey(toMenu.Tag, Active)
    End Sub
    Private Sub toKeys_ActiveChanged(ByVal Active As Boolean) Handles toKeys.ActiveChanged
        SetKey(toKeys.Tag, Active)
    End Sub

    Private Sub toIcon_ActiveChanged(Active As Boolean) Handles toIcon.ActiveChanged
        SetKey(toIcon.Tag, Active)
    End Sub

    Private Sub toSimpleUI_ActiveChanged(ByVal Active As Boolean) Handles toSimpleUI.ActiveChanged
        SetKey(toSimpleUI.Tag, Active)
    End Sub
End Class

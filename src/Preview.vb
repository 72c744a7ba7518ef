''' <summary>
''' Previews one media entry. On load it resolves the entry's RUTA attribute to a path, then either
''' plays the file as muted video, bounded by start and final times read from the entry, or loads it
''' as a still image and hides the video controls. The title reports a missing file or any load
''' error. The play/pause link and clicks on the video panel toggle playback, a position handler
''' keeps the time label current, and closing stops and disposes the player.
''' </summary>
Public Class Preview
    ''' <summary>
    ''' Must be set before the form loads; if it is Nothing, Load throws and the catch reports the
    ''' error in the title.
    ''' </summary>
    Public xmlMedia As Xml.XmlElement
    Private myPPlayer As New PVS.MediaPlayer.Player
    Private Sub Preview_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Try
            Dim strPath As String = GetFullPath(xmlMedia.GetAttribute("RUTA"))
            DormevanFlatFormHeader1.TitleText = "Preview: " & IO.Path.GetFileName(strPath)
            DormevanFlatFormHeader1.TitleColor = Color.White
            If IO.File.Exists(strPath) = False Then
                DormevanFlatFormHeader1.TitleColor = Color.Orange
                DormevanFlatFormHeader1.TitleText &= " *no existe*"
            Else
                ' The media type is judged from the extension of the raw attribute, not of the
                ' resolved path.
                If IsVideo(IO.Path.GetExtension(xmlMedia.GetAttribute("RUTA"))) Then
                    picImage.Visible = False
                    picImage.SendToBack()
                    Dim stStart As TimeSpan = GetStartTime(xmlMedia)
                    Dim stFinish As TimeSpan = GetFinalTime(xmlMedia)
                    ' Playback starts muted; the volume slider wired below lets the user raise it.
                    myPPlayer.Audio.Volume = 0
                    myPPlayer.Sliders.Position.Mode = PVS.MediaPlayer.PositionSliderMode.Progress
                    myPPlayer.Sliders.Position.TrackBar = tsVideo
                    myPPlayer.Sliders.AudioVolume = tsVolume
                    myPPlayer.Display.Window = paVideo
                    ' Attached only for video, so the time label changes only in that case.
                    AddHandler myPPlayer.Events.MediaPositionChanged, AddressOf Me.MyPlayer_MediaPositionChanged
                    myPPlayer.Play(strPath, stStart, stFinish)
                Else
                    tsVideo.Visible = False
                    lnkPlay.Visible = False
                    Label1.Visible = False
                    tsVolume.Visible = False
                    lblCurrentTime.Visible = False
                    picImage.BringToFront()
                    picImage.Visible = True
                    picImage.Load(strPath)
                End If
            End If
        Catch ex As Exception
            ' A file that cannot be shown or played is told in the title, as a missing one is.
            DormevanFlatFormHeader1.TitleColor = Color.Orange
            DormevanFlatFormHeader1.TitleText &= " *error: " & ex.Message & "*"
        End Try
    End Sub

    Private Sub Preview_Closing(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        On Error Resume Next
        myPPlayer.Stop()
        myPPlayer.Dispose()
    End Sub

    Private Sub lnkPlay_LinkClicked(sender As Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkPlay.LinkClicked
        ' The link's own text holds the state: "play" in any case means paused, so a click resumes
        ' and relabels to PAUSE.
        If lnkPlay.Text.ToLower = "play" Then
            lnkPlay.Text = "PAUSE"
            myPPlayer.Paused = False
        Else
            lnkPlay.Text = "PLAY"
            myPPlayer.Pause()
        End If
    End Sub

    Private Sub MyPlayer_MediaPositionChanged(sender As Object, e As PVS.MediaPlayer.PositionEventArgs)
        Try
            ' The event's FromStart is read as ticks elapsed since the media start.
            lblCurrentTime.Text = GetTimeString(TimeSpan.FromTicks(e.FromStart))
        Catch ex As Exception

        End Try
    End Sub

    Private Sub paVideo_Click(sender As System.Object, e As System.EventArgs) Handles paVideo.Click
        ' The link handler never reads its arguments, so passing Nothing makes a panel click
        ' toggle exactly as the link does.
        lnkPlay_LinkClicked(Nothing, Nothing)
    End Sub
End Class

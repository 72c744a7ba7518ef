''' <summary>Loading, playing, controlling and previewing the media, and the keys after a reload.</summary>
Public Class PlayerTests

    ' Media of the topic "Videos" in prog.xml.
    Private Const ConFinal As Integer = 0, Bucle As Integer = 1, SinFinal As Integer = 2

    ' Main on prog.xml, session Mañana, topic Videos.
    Private Shared Function Open() As lorveTo.Main
        ' Configure writes Config.xml with Program set to a copy of prog.xml whose RUTA attributes
        ' point at the test data folder, then loads it; this happens before Main is built and
        ' shown.
        Configure("prog.xml")
        Dim oMain As New lorveTo.Main
        oMain.Show()
        ' Pump runs the message loop for 300 ms so that work queued by Show is processed before
        ' the tree is touched.
        UI.Pump(300)
        SelectVideos(oMain)
        Return oMain
    End Function

    Private Shared Sub SelectVideos(oMain As lorveTo.Main)
        ' Nodes(0).Nodes(0).Nodes(0) walks from the program root to its first day and then that
        ' day's first session.
        oMain.tvSessions.SelectedNode = oMain.tvSessions.Nodes(0).Nodes(0).Nodes(0)
        ' Index 1 of the topic list is taken as Videos; if prog.xml reorders its topics, this
        ' index and the ConFinal, Bucle and SinFinal indices must change together.
        oMain.lvTemas.Items(1).Selected = True
        UI.Pump(100)
    End Sub

    Private Shared Sub Press(c As Control, key As Char)
        ' OnKeyPress is protected, so reflection calls it; the handlers attached to c then run
        ' with no real keyboard input and no focus.
        Raise(c, "OnKeyPress", New KeyPressEventArgs(key))
    End Sub

    Private Shared Sub Wheel(oMain As lorveTo.Main, delta As Integer)
        ' A delta of 120 is one wheel notch up and -120 one notch down, at point (10, 10) inside
        ' the panel. MouseEventArgs carries no modifier keys, so a modifier can only come from the
        ' real keyboard state that Hold sets.
        Raise(oMain.paVideo, "OnMouseWheel", New MouseEventArgs(MouseButtons.None, 0, 10, 10, delta))
    End Sub

    ' Runs action while the modifier key is held down.
    Private Shared Sub Hold(key As String, held As Func(Of Boolean), action As Action)
        ' xdotool presses the key at the X server, so Control.ModifierKeys and
        ' My.Computer.Keyboard report it as truly held; WaitForExit makes sure the press was sent
        ' before polling starts.
        Process.Start("xdotool", "keydown " & key).WaitForExit()
        Try
            ' The X event reaches the form only as the loop is pumped, so this waits up to 3 s for
            ' held to turn True; if it fails, action never runs.
            Assert.True(UI.Pump(3000, held), key & " is not seen as held")
            action()
        Finally
            ' The release sits in Finally so that a failed assertion inside action still lets the
            ' key go instead of leaving it down for later tests.
            Process.Start("xdotool", "keyup " & key).WaitForExit()
            ' Pumps until no modifier is reported, up to 200 ms, so the next step does not see the
            ' key as still held.
            UI.Pump(200, Function() Control.ModifierKeys = Keys.None)
        End Try
    End Sub

    <Fact>
    Public Sub SelectingLoadsPausedAndPlayRunsFromInicioToOneSecondPastFinal()
        UI.Run(Sub()
                   Dim oMain As lorveTo.Main = Open()
                   ' Selecting the item alone loads it paused at its INICIO of 1 s, which is what
                   ' the label checks below expect.
                   oMain.lvMedia.Items(ConFinal).Selected = True ' INICIO 00:01, FINAL 00:02
                   Assert.Equal("Cargado: Con final (a.mp4)", oMain.lblMediaName.Text)
                   Assert.Equal(oMain.lblMediaName.Text, oMain.lblStatus.Text)
                   Assert.True(myPlayer.Playing And myPlayer.Paused)
                   Assert.Equal("00:00:01", oMain.lblStarTime.Text)
                   ' ToStop must read 1.9 to 2.0 s, which matches FINAL 00:02 within a small
                   ' tolerance; lblEndTime shows the same value formatted by GetTimeString.
                   Assert.InRange(myPlayer.Position.ToStop.TotalSeconds, 1.9, 2.0)
                   Assert.Equal(GetTimeString(myPlayer.Position.ToStop), oMain.lblEndTime.Text)

                   oMain.btPlay.PerformClick()
                   Assert.False(myPlayer.Paused)
                   Assert.Equal("Proyectando: Con final (a.mp4)", oMain.lblStatus.Text)
                   Assert.False(oMain.lblLoop.Visible)
                   UI.Pump(1200) ' past FINAL, before FINAL + 1 s
                   ' At about 1 + 1.2 = 2.2 s the medium is past FINAL yet still playing.
                   Assert.True(myPlayer.Playing)
                   Assert.Equal("00:00:02", oMain.lblStarTime.Text)
                   ' Another 1.5 s brings the total to about 3.7 s, past FINAL + 1 s = 3 s, so
                   ' playback must have ended; Pump returns True as soon as Playing turns False.
                   Assert.True(UI.Pump(1500, Function() Not myPlayer.Playing))
                   Assert.Equal("Video finalizado (Se completó la reproducción)", oMain.lblStatus.Text)
                   ' When playback finishes, the name label is cleared and the list selection is
                   ' dropped.
                   Assert.Equal("", oMain.lblMediaName.Text)
                   Assert.Equal(0, oMain.lvMedia.SelectedItems.Count)
                   oMain.Dispose()
               End Sub)
    End Sub

    <Fact>
    Public Sub LoopRestartsAndMuteFollowsEachItem()
        UI.Run(Sub()
                   Dim oMain As lorveTo.Main = Open()
                   oMain.lvMedia.Items(SinFinal).Selected = True ' no MUTE: sound
                   oMain.btPlay.PerformClick()
                   UI.Pump(300)
                   Assert.False(myPlayer.Audio.Mute)
                   oMain.btPause.PerformClick()
                   Assert.True(myPlayer.Paused)

                   oMain.lvMedia.Items(Bucle).Selected = True ' LOOP, MUTE, 00:00 - 00:01
                   Assert.Equal("Cargado: Bucle (a.mp4)", oMain.lblStatus.Text)
                   oMain.btPlay.PerformClick()
                   Assert.True(myPlayer.Audio.Mute)
                   Assert.True(oMain.lblLoop.Visible)
                   UI.Pump(2500) ' past the stop point (00:02)
                   Assert.True(myPlayer.Playing And Not myPlayer.Paused)
                   ' A non-looping medium started at 0 would be at about 2.5 s after 2.5 s of
                   ' play, so a position between 0 and 2 shows that LOOP restarted it.
                   Assert.InRange(myPlayer.Position.FromStart.TotalSeconds, 0, 2)
                   Assert.True(myPlayer.Audio.Mute)

                   oMain.btPause.PerformClick()
                   Assert.True(myPlayer.Paused)
                   oMain.lvMedia.Items(ConFinal).Selected = True ' no MUTE after a muted one
                   oMain.btPlay.PerformClick()
                   ' Mute comes from each item's own MUTE flag when Play is pressed; it is not
                   ' carried over from the muted item before.
                   Assert.False(myPlayer.Audio.Mute)
                   Assert.False(oMain.lblLoop.Visible)
                   oMain.Dispose()
               End Sub)
    End Sub

    <Fact>
    Public Sub PauseResumesAndStopAsksWhilePlaying()
        UI.Run(Sub()
                   Dim oMain As lorveTo.Main = Open()
                   oMain.lvMedia.Items(SinFinal).Selected = True
                   oMain.btPlay.PerformClick()
                   oMain.btPause.PerformClick()
                   Assert.True(myPlayer.Paused)
                   Assert.Equal("Video pausado", oMain.lblStatus.Text)
                   ' The time is kept so that 1.2 s of pumping can show it does not move while
                   ' paused.
                   Dim at As String = oMain.lblStarTime.Text
                   UI.Pump(1200)
                   Assert.Equal(at, oMain.lblStarTime.Text)
                   ' A second click on the same Pause button resumes, so btPause toggles.
                   oMain.btPause.PerformClick()
                   Assert.False(myPlayer.Paused)
                   Assert.Equal("Video reanudado", oMain.lblStatus.Text)

                   ' LastMessage is cleared so the StartsWith below can only match the box raised
                   ' by this Stop.
                   UI.LastMessage = Nothing
                   ' The answerer is armed before the click because the box is modal and
                   ' PerformClick returns only after it closes; the timer inside Answer fires
                   ' within that modal loop.
                   UI.AnswerMessage("No")
                   oMain.btStop.PerformClick()
                   Assert.StartsWith("Tiene un video en proceso.", UI.LastMessage)
                   ' Answering No leaves playback, the name label and the selection as they were.
                   Assert.True(myPlayer.Playing)
                   Assert.Equal("Proyectando: Sin final (a.mp4)", oMain.lblMediaName.Text)
                   Assert.True(oMain.lvMedia.Items(SinFinal).Selected)

                   ' Paused, another item chosen with Ctrl (its preview closed), then Play: that item plays from its INICIO.
                   oMain.btPause.PerformClick()
                   ' Selecting while Ctrl is held opens a Preview window, and this answerer closes
                   ' it so that the selection can finish.
                   UI.Answer(Function(f) TypeOf f Is lorveTo.Preview, Sub(f) f.Close())
                   Hold("ctrl", Function() My.Computer.Keyboard.CtrlKeyDown, Sub() oMain.lvMedia.Items(ConFinal).Selected = True)
                   oMain.btPlay.PerformClick()
                   Assert.Equal("Proyectando: Con final (a.mp4)", oMain.lblMediaName.Text)
                   ' A position of 1 to 1.5 s shows that ConFinal started from its INICIO of 00:01
                   ' rather than going on from the paused item.
                   Assert.InRange(myPlayer.Position.FromStart.TotalSeconds, 1, 1.5)
                   ' Both Yes and Sí are given, so the button is found whichever language the
                   ' message box uses.
                   UI.AnswerMessage("Yes", "Sí")
                   oMain.btStop.PerformClick()
                   Assert.False(myPlayer.Playing)
                   Assert.Equal("Video finalizado (Usuario lo detuvo)", oMain.lblStatus.Text)
                   Assert.Equal("", oMain.lblMediaName.Text)
                   oMain.Dispose()
               End Sub)
    End Sub

    <Fact>
    Public Sub SpeedVolumeAndBalanceMenus()
        UI.Run(Sub()
                   Dim oMain As lorveTo.Main = Open()
                   oMain.mnuSpeed15.PerformClick()
                   ' Exact Single values are compared, so 1.5 speed and 50% volume must map to
                   ' 1.5F and 0.5F.
                   Assert.Equal(1.5F, myPlayer.Speed.Rate)
                   Assert.Equal("Se ajusta la velocidad a 1.5", oMain.lblStatus.Text)
                   oMain.mnuVol50.PerformClick()
                   Assert.Equal(0.5F, myPlayer.Audio.Volume)
                   Assert.Equal("Volume al 50%", oMain.lblStatus.Text)
                   Assert.False(myPlayer.Audio.Mute)
                   oMain.mnuVol0.PerformClick() ' no volume mutes
                   Assert.True(myPlayer.Audio.Mute)
                   oMain.mnuVol100.PerformClick()
                   Assert.False(myPlayer.Audio.Mute)
                   ' Left balance is negative: 50% to the left is -0.5F, and centred is 0.
                   oMain.mnuBal50I.PerformClick()
                   Assert.Equal(-0.5F, myPlayer.Audio.Balance)
                   Assert.Equal("Balance 50% a la izquierda", oMain.lblStatus.Text)
                   oMain.mnuBalCentrado.PerformClick()
                   Assert.Equal(0F, myPlayer.Audio.Balance)
                   Assert.Equal("Balance centrado", oMain.lblStatus.Text)
                   oMain.Dispose()
               End Sub)
    End Sub

    <Fact>
    Public Sub WheelWithCtrlShiftAndAlt()
        UI.Run(Sub()
                   Dim oMain As lorveTo.Main = Open()
                   ' A 20 s video, so that there are 5 s to skip.
                   CType(oMain.lvMedia.Items(SinFinal).Tag, XmlElement).SetAttribute("RUTA", DataFile("long.mp4"))
                   oMain.lvMedia.Items(SinFinal).Selected = True
                   oMain.btPlay.PerformClick()

                   Wheel(oMain, 120) ' no modifier: nothing
                   ' With no modifier held, volume stays at 1.0 and the position stays within the
                   ' first second.
                   Assert.Equal(1.0F, myPlayer.Audio.Volume)
                   Assert.InRange(myPlayer.Position.FromStart.TotalSeconds, 0, 1)

                   Hold("ctrl", Function() My.Computer.Keyboard.CtrlKeyDown,
                        Sub()
                            Wheel(oMain, -120)
                            ' Under Ctrl, one notch down lowers volume by 0.1 (1.0 to 0.9), and
                            ' one notch up brings it back to 1.0.
                            Assert.Equal(0.9F, myPlayer.Audio.Volume)
                            Assert.Equal("Volume al 90%", oMain.lblStatus.Text)
                            Wheel(oMain, 120)
                            Assert.Equal(1.0F, myPlayer.Audio.Volume)
                        End Sub)
                   Hold("shift", Function() My.Computer.Keyboard.ShiftKeyDown,
                        Sub()
                            Dim at As Double = myPlayer.Position.FromStart.TotalSeconds
                            Wheel(oMain, 120)
                            ' Under Shift, one notch up seeks 5 s forward; the 0.3 s tolerance
                            ' absorbs playback between the two reads.
                            Assert.InRange(myPlayer.Position.FromStart.TotalSeconds - at, 5, 5.3)
                            Assert.Equal("Video position move 5 seconds forward", oMain.lblStatus.Text)
                            at = myPlayer.Position.FromStart.TotalSeconds
                            Wheel(oMain, -120)
                            ' The backward seek is measured the other way round, so the playback
                            ' that happens during the step makes it read 4.7 to 5 s.
                            Assert.InRange(at - myPlayer.Position.FromStart.TotalSeconds, 4.7, 5)
                            Assert.Equal("Video position move 5 seconds bakcward", oMain.lblStatus.Text)
                        End Sub)
                   Hold("alt", Function() My.Computer.Keyboard.AltKeyDown,
                        Sub()
                            Wheel(oMain, -120)
                            ' Under Alt, one notch down moves balance 0.1 to the left, from 0 to
                            ' -0.1F.
                            Assert.Equal(-0.1F, myPlayer.Audio.Balance)
                            Assert.Equal("Balance 10% a la izquierda", oMain.lblStatus.Text)
                        End Sub)
                   oMain.Dispose()
               End Sub)
    End Sub

    <Fact>
    Public Sub KeysActOnceAfterTheProgramIsLoadedTwice()
        UI.Run(Sub()
                   Dim oMain As lorveTo.Main = Open()
                   oMain.CargaTotal() ' the key handlers are attached again
                   ' The session and topic are selected again after the reload, before the media
                   ' list is used.
                   SelectVideos(oMain)
                   oMain.lvMedia.Items(SinFinal).Selected = True
                   oMain.btPlay.PerformClick()

                   ' One press must give exactly one state change; with handlers attached twice,
                   ' each press would act twice.
                   Press(oMain.lvMedia, "p"c)
                   Assert.True(myPlayer.Paused)
                   Assert.Equal("Video pausado", oMain.lblStatus.Text)
                   Press(oMain.paVideo, " "c)
                   Assert.True(myPlayer.Playing And Not myPlayer.Paused)

                   Press(oMain.lvMedia, "m"c)
                   Assert.True(myPlayer.Audio.Mute)
                   Assert.Equal("Se silencia el video", oMain.lblStatus.Text)
                   ' A second press, this time upper-case, must restore the volume; doubled
                   ' handlers would keep these states from alternating.
                   Press(oMain.lvMedia, "M"c)
                   Assert.False(myPlayer.Audio.Mute)
                   Assert.Equal("Se restablece el volumen", oMain.lblStatus.Text)

                   Press(oMain.lvMedia, "p"c)
                   Assert.True(myPlayer.Paused)
                   Press(oMain.lvMedia, "s"c) ' paused: stops without asking
                   Assert.False(myPlayer.Playing)
                   oMain.Dispose()
               End Sub)
    End Sub

    <Fact>
    Public Sub PreviewWithCtrlPlaysInItsOwnPlayer()
        UI.Run(Sub()
                   Dim oMain As lorveTo.Main = Open()
                   Dim seen As New List(Of String)
                   ' The Preview's state is recorded into seen while it is open, and the list is
                   ' compared only after Hold returns, once the preview has closed.
                   UI.Answer(Function(f) TypeOf f Is lorveTo.Preview,
                             Sub(f)
                                 Dim p As lorveTo.Preview = CType(f, lorveTo.Preview)
                                 seen.Add(p.DormevanFlatFormHeader1.TitleText)
                                 seen.Add(p.tsVolume.Value.ToString())
                                 seen.Add(p.lnkPlay.Text)
                                 seen.Add(p.lblCurrentTime.Text)
                                 ' After 1.2 s the preview clock must have moved, which shows the
                                 ' preview plays on its own.
                                 UI.Pump(1200)
                                 seen.Add(CStr(p.lblCurrentTime.Text <> "00:00:00"))
                                 ' Clicking the link toggles playback: PAUSE turns to PLAY, and
                                 ' the time must then hold still for 1.2 s.
                                 Raise(p.lnkPlay, "OnLinkClicked", New LinkLabelLinkClickedEventArgs(p.lnkPlay.Links(0)))
                                 seen.Add(p.lnkPlay.Text)
                                 Dim at As String = p.lblCurrentTime.Text
                                 UI.Pump(1200)
                                 seen.Add(CStr(p.lblCurrentTime.Text = at))
                                 Raise(p.lnkPlay, "OnLinkClicked", New LinkLabelLinkClickedEventArgs(p.lnkPlay.Links(0)))
                                 seen.Add(p.lnkPlay.Text)
                                 f.Close()
                             End Sub)
                   Hold("ctrl", Function() My.Computer.Keyboard.CtrlKeyDown,
                        Sub() oMain.lvMedia.Items(SinFinal).Selected = True)
                   ' The expected sequence is: title, volume 0, playing, time at zero, time moved,
                   ' paused, time held, playing again.
                   Assert.Equal({"Preview: a.mp4", "0", "PAUSE", "00:00:00", "True", "PLAY", "True", "PAUSE"}, seen)
                   Assert.False(myPlayer.Playing) ' the medium was not loaded
                   Assert.Equal("", oMain.lblMediaName.Text)
                   oMain.Dispose()
               End Sub)
    End Sub

End Class

''' <summary>
''' Checks program pieces that reach outside the media player. VideoLength gives a file's duration,
''' or an empty string for a missing or non-video file. An image item is shown both in Main and in
''' the Video window that Main keeps in a private field. The Crono menu starts the stopwatch
''' executable, which KillProcess then ends. OpenTopic opens Main on the first session of prog.xml
''' and selects a topic by its text.
''' </summary>
Public Class WindowsPiecesTests

    Private Shared Function OpenTopic(topic As String) As lorveTo.Main
        Configure("prog.xml")
        Dim oMain As New lorveTo.Main
        oMain.Show()
        UI.Pump(300)
        oMain.tvSessions.SelectedNode = oMain.tvSessions.Nodes(0).Nodes(0).Nodes(0)
        UI.Pump(200)
        ' First throws when no topic has that text, so a wrong name fails the test at once.
        oMain.lvTemas.Items.Cast(Of ListViewItem).First(Function(i) i.Text = topic).Selected = True
        UI.Pump(200)
        Return oMain
    End Function

    <Fact>
    Public Sub VideoLengthGivesTheMediaLengthOrNothing()
        UI.Run(Sub()
                   Configure("")
                   Assert.Equal("00:00:03", VideoLength(DataFile("a.mp4")))
                   Assert.Equal("", VideoLength(DataFile("nada.mp4")))
                   Assert.Equal("", VideoLength(DataFile("img.png")))
               End Sub)
    End Sub

    <Fact>
    Public Sub AnImageShowsInMainAndOnTheProjectionWindow()
        UI.Run(Sub()
                   Dim oMain As lorveTo.Main = OpenTopic("Videos")
                   oMain.lvMedia.Items.Cast(Of ListViewItem).First(Function(i) i.Text = "Fotograf").Selected = True
                   UI.Pump(300)
                   ' oVideo is private to Main, so reflection reads it to reach the projection
                   ' window's picture box.
                   Dim oVideo As lorveTo.Video = CType(GetType(lorveTo.Main).GetField("oVideo", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(oMain), lorveTo.Video)
                   Assert.True(oMain.picImage.Visible)
                   Assert.Equal(New Size(16, 16), oMain.picImage.Image.Size)
                   Assert.Equal(New Size(16, 16), oVideo.picImage.Image.Size)
                   oMain.Dispose()
               End Sub)
    End Sub

    <Fact>
    Public Sub CronometroStartsTheStopwatchAndKillProcessEndsIt()
        UI.Run(Sub()
                   ' The stopwatch is copied beside Application.StartupPath for this test only and
                   ' removed again in Finally.
                   Dim stopWatchFile As String = IO.Path.Combine(Application.StartupPath, "dormevanStopWatch.exe")
                   IO.File.Copy(IO.Path.Combine(UI.Dir, "dormevanStopWatch.exe"), stopWatchFile, True)
                   Dim oMain As lorveTo.Main = OpenTopic("Videos")
                   ' Counting before the click keeps an instance that was already running from
                   ' being taken for a new one.
                   Dim running As Integer = Process.GetProcessesByName("dormevanStopWatch").Length
                   Try
                       oMain.mnuCrono.PerformClick()
                       Assert.True(UI.Pump(3000, Function() Process.GetProcessesByName("dormevanStopWatch").Length > running))
                       KillProcess("dormevanStopWatch")
                       ' The count must fall to zero, so KillProcess has to end every process of
                       ' that name, not only the new one.
                       Assert.True(UI.Pump(3000, Function() Process.GetProcessesByName("dormevanStopWatch").Length = 0))
                   Finally
                       IO.File.Delete(stopWatchFile)
                       oMain.Dispose()
                   End Try
               End Sub)
    End Sub

End Class

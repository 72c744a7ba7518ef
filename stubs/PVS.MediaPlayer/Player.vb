' Stand-in for the PVS.MediaPlayer library (Windows Media Foundation player). It decodes and
' shows nothing of the media: it keeps the player's state (playing, paused, position, volume,
' ...) and moves the position on with the real time elapsed, on a WinForms timer, so that the
' events come on the UI thread as they would from the real player.

Namespace PVS.MediaPlayer

    ''' <summary>The media player (stand-in).</summary>
    Public Class Player
        Implements IDisposable

        Private Const ErrorFileNotFound As Integer = &H80070002
        Private Const ErrorInvalidArgument As Integer = &H80070057
        Private Const ErrorDisposed As Integer = &H80004004 ' E_ABORT
        Private Const TickInterval As Integer = 100

        ' Playback state.
        Private _playing As Boolean
        Private _paused As Boolean
        Private _repeat As Boolean
        Private _disposed As Boolean
        Private _sleepDisabled As Boolean
        Private _fileName As String
        Private _startTime As TimeSpan
        Private _stopTime As TimeSpan     ' as given to Play (Zero: none)
        Private _mediaLength As TimeSpan  ' from the file headers (Zero: unknown)
        Private _position As TimeSpan
        Private _lastError As Boolean
        Private _lastErrorCode As Integer
        Private _lastErrorString As String = GetErrorText(0)

        ' Real time, for moving the position on.
        Private ReadOnly _watch As Stopwatch = Stopwatch.StartNew()
        Private _lastTick As TimeSpan
        Private WithEvents _clock As System.Windows.Forms.Timer

        ' Parts.
        Private ReadOnly _events As PlayerEvents
        Private ReadOnly _audio As PlayerAudio
        Private ReadOnly _speed As PlayerSpeed
        Private ReadOnly _has As PlayerHas
        Private ReadOnly _positionPart As PlayerPosition
        Private ReadOnly _display As PlayerDisplay
        Private ReadOnly _clones As PlayerDisplayClones
        Private ReadOnly _cursorHide As PlayerCursorHide
        Private ReadOnly _taskbar As PlayerTaskbarProgress
        Private ReadOnly _sliders As PlayerSliders

        Public Sub New()
            _clock = New System.Windows.Forms.Timer()
            _clock.Interval = TickInterval
            _events = New PlayerEvents(Me)
            _audio = New PlayerAudio(Me)
            _speed = New PlayerSpeed()
            _has = New PlayerHas()
            _positionPart = New PlayerPosition(Me)
            _display = New PlayerDisplay(Me)
            _clones = New PlayerDisplayClones(Me)
            _cursorHide = New PlayerCursorHide()
            _taskbar = New PlayerTaskbarProgress()
            _sliders = New PlayerSliders(Me)
        End Sub

#Region "Shared"

        ''' <summary>True: Media Foundation is there (the stand-in always is).</summary>
        Public Shared ReadOnly Property MFPresent As Boolean
            Get
                Return True
            End Get
        End Property

        ''' <summary>A short text for an error code (an HRESULT).</summary>
        Public Shared Function GetErrorText(errorCode As Integer) As String
            Select Case errorCode
                Case 0 : Return "The operation completed successfully"
                Case &H80004001 : Return "Not implemented"
                Case &H80004004 : Return "Operation aborted"
                Case &H80070002 : Return "The system cannot find the file specified"
                Case &H80070057 : Return "The parameter is incorrect"
                Case Else : Return "Unknown error (0x" & errorCode.ToString("X8") & ")"
            End Select
        End Function

#End Region

#Region "Parts"

        Public ReadOnly Property Events As PlayerEvents
            Get
                Return _events
            End Get
        End Property

        Public ReadOnly Property Audio As PlayerAudio
            Get
                Return _audio
            End Get
        End Property

        Public ReadOnly Property Speed As PlayerSpeed
            Get
                Return _speed
            End Get
        End Property

        ''' <summary>What the playing media has (video, audio).</summary>
        Public ReadOnly Property Has As PlayerHas
            Get
                Return _has
            End Get
        End Property

        Public ReadOnly Property Position As PlayerPosition
            Get
                Return _positionPart
            End Get
        End Property

        Public ReadOnly Property Display As PlayerDisplay
            Get
                Return _display
            End Get
        End Property

        Public ReadOnly Property DisplayClones As PlayerDisplayClones
            Get
                Return _clones
            End Get
        End Property

        Public ReadOnly Property CursorHide As PlayerCursorHide
            Get
                Return _cursorHide
            End Get
        End Property

        Public ReadOnly Property TaskbarProgress As PlayerTaskbarProgress
            Get
                Return _taskbar
            End Get
        End Property

        Public ReadOnly Property Sliders As PlayerSliders
            Get
                Return _sliders
            End Get
        End Property

#End Region

#Region "State"

        Public ReadOnly Property Playing As Boolean
            Get
                Return _playing
            End Get
        End Property

        ''' <summary>Paused while playing. Setting True pauses, False resumes.</summary>
        Public Property Paused As Boolean
            Get
                Return _playing AndAlso _paused
            End Get
            Set(value As Boolean)
                If value Then Pause() Else [Resume]()
            End Set
        End Property

        ''' <summary>At the stop time, start again at the start time.</summary>
        Public Property Repeat As Boolean
            Get
                Return _repeat
            End Get
            Set(value As Boolean)
                _repeat = value
            End Set
        End Property

        ''' <summary>Kept only: there is no system sleep to prevent here.</summary>
        Public Property SleepDisabled As Boolean
            Get
                Return _sleepDisabled
            End Get
            Set(value As Boolean)
                _sleepDisabled = value
            End Set
        End Property

        Public ReadOnly Property LastError As Boolean
            Get
                Return _lastError
            End Get
        End Property

        Public ReadOnly Property LastErrorCode As Integer
            Get
                Return _lastErrorCode
            End Get
        End Property

        Public ReadOnly Property LastErrorString As String
            Get
                Return _lastErrorString
            End Get
        End Property

        ''' <summary>The file playing (Nothing when nothing plays).</summary>
        Friend ReadOnly Property FileName As String
            Get
                Return _fileName
            End Get
        End Property

        Friend ReadOnly Property StartTime As TimeSpan
            Get
                Return _startTime
            End Get
        End Property

        Friend ReadOnly Property MediaLength As TimeSpan
            Get
                Return _mediaLength
            End Get
        End Property

        ''' <summary>The position now (moved on by the time elapsed since the last tick, not past the end).</summary>
        Friend ReadOnly Property CurrentPosition As TimeSpan
            Get
                If _playing Then AdvanceClock()
                Dim e As TimeSpan = EndTime
                If _position > e Then Return e
                Return _position
            End Get
        End Property

        Private ReadOnly Property HasStopTime As Boolean
            Get
                Return _stopTime > TimeSpan.Zero AndAlso _stopTime > _startTime
            End Get
        End Property

        ''' <summary>
        ''' Where playback ends: the stop time, or the end of the media when that comes first or
        ''' there is no stop time. TimeSpan.MaxValue when neither is known.
        ''' </summary>
        Friend ReadOnly Property EndTime As TimeSpan
            Get
                Dim result As TimeSpan = TimeSpan.MaxValue
                If HasStopTime Then result = _stopTime
                If _mediaLength > TimeSpan.Zero AndAlso _mediaLength < result Then result = _mediaLength
                Return result
            End Get
        End Property

        Friend ReadOnly Property TimeToStop As TimeSpan
            Get
                If Not _playing Then Return TimeSpan.Zero
                AdvanceClock()
                Dim e As TimeSpan = EndTime
                If e = TimeSpan.MaxValue OrElse _position >= e Then Return TimeSpan.Zero
                Return e - _position
            End Get
        End Property

        Private Sub SetError(code As Integer)
            _lastError = code <> 0
            _lastErrorCode = code
            _lastErrorString = GetErrorText(code)
        End Sub

#End Region

#Region "Play, Pause, Resume, Stop"

        ''' <summary>
        ''' Plays a file from startTime to stopTime (Zero: to the end of the media). A missing file
        ''' sets LastError and plays nothing. A file playing already is replaced.
        ''' </summary>
        Public Sub Play(fileName As String, startTime As TimeSpan, stopTime As TimeSpan)
            SetError(0)
            If _disposed Then
                SetError(ErrorDisposed)
                Return
            End If

            Dim wasPlaying As Boolean = _playing
            If wasPlaying Then CloseMedia()

            Dim path As String = ResolvePath(fileName)
            If path Is Nothing Then
                SetError(If(String.IsNullOrEmpty(fileName), ErrorInvalidArgument, ErrorFileNotFound))
                AfterClose(wasPlaying)
                Return
            End If

            Dim hasVideo As Boolean
            Dim hasAudio As Boolean
            _mediaLength = TimeSpan.Zero
            ReadMediaInfo(path, _mediaLength, hasVideo, hasAudio)

            _fileName = fileName
            _startTime = If(startTime < TimeSpan.Zero, TimeSpan.Zero, startTime)
            _stopTime = If(stopTime < TimeSpan.Zero, TimeSpan.Zero, stopTime)
            _position = _startTime
            _has.SetStreams(hasVideo, hasAudio)
            _playing = True
            _paused = False
            _lastTick = _watch.Elapsed
            _clock.Start()

            _sliders.UpdatePosition()
            Repaint()
            _events.OnPositionChanged(_position.Ticks, TimeToStop.Ticks)
        End Sub

        Public Sub Pause()
            If _disposed OrElse Not _playing OrElse _paused Then Return
            AdvanceClock()
            _paused = True
            Repaint()
        End Sub

        Public Sub [Resume]()
            If _disposed OrElse Not _playing OrElse Not _paused Then Return
            _paused = False
            _lastTick = _watch.Elapsed
            Repaint()
        End Sub

        ''' <summary>Stops playback; MediaEnded comes with StopReason.UserStop.</summary>
        Public Sub [Stop]()
            If _disposed OrElse Not _playing Then Return
            EndPlayback(StopReason.UserStop)
        End Sub

        ''' <summary>Repaints the display window and its clones.</summary>
        Private Sub Repaint()
            _display.Refresh()
            _clones.Refresh()
        End Sub

        ''' <summary>Ends playback and raises the level (-1) and MediaEnded events.</summary>
        Private Sub EndPlayback(reason As StopReason)
            CloseMedia()
            AfterClose(True)
            _events.OnMediaEnded(reason)
        End Sub

        ''' <summary>Drops the media silently.</summary>
        Private Sub CloseMedia()
            _clock.Stop()
            _playing = False
            _paused = False
            _fileName = Nothing
            _position = TimeSpan.Zero
            _startTime = TimeSpan.Zero
            _stopTime = TimeSpan.Zero
            _mediaLength = TimeSpan.Zero
            _has.SetStreams(False, False)
        End Sub

        ''' <summary>Brings sliders and displays to the stopped state; raises level -1 if something was playing.</summary>
        Private Sub AfterClose(wasPlaying As Boolean)
            _sliders.UpdatePosition()
            Repaint()
            If wasPlaying Then _events.OnOutputLevelChanged(-1.0F, New Single() {-1.0F, -1.0F})
        End Sub

#End Region

#Region "Position"

        ''' <summary>Moves the position to time (clamped to the media), as a seek.</summary>
        Friend Sub SeekTo(time As TimeSpan)
            If _disposed OrElse Not _playing Then Return
            AdvanceClock()
            If time < TimeSpan.Zero Then time = TimeSpan.Zero
            Dim e As TimeSpan = EndTime
            If e <> TimeSpan.MaxValue AndAlso time > e Then time = e
            _position = time
            _sliders.UpdatePosition()
            Repaint()
            _events.OnPositionChanged(_position.Ticks, TimeToStop.Ticks)
        End Sub

        ''' <summary>Moves the position on by the real time elapsed since the last call, times the speed.</summary>
        Private Sub AdvanceClock()
            Dim now As TimeSpan = _watch.Elapsed
            Dim delta As TimeSpan = now - _lastTick
            _lastTick = now
            If _playing AndAlso Not _paused AndAlso delta > TimeSpan.Zero Then
                _position += TimeSpan.FromTicks(CLng(delta.Ticks * CDbl(_speed.Rate)))
            End If
        End Sub

        Private Sub Clock_Tick(sender As Object, e As EventArgs) Handles _clock.Tick
            If _disposed OrElse Not _playing Then
                _clock.Stop()
                Return
            End If

            If Not _paused Then
                AdvanceClock()
                Dim endTime As TimeSpan = Me.EndTime
                If _position >= endTime Then
                    If _repeat AndAlso _startTime < endTime Then
                        _position = _startTime
                    Else
                        ' At the stop time AutoStop, at the end of the media Finished.
                        Dim reason As StopReason = StopReason.Finished
                        If HasStopTime AndAlso endTime = _stopTime Then reason = StopReason.AutoStop
                        EndPlayback(reason)
                        Return
                    End If
                End If
                _sliders.UpdatePosition()
                _events.OnPositionChanged(_position.Ticks, TimeToStop.Ticks)
                If Not _playing Then Return ' a handler stopped it
            End If

            Repaint()
            If _has.Audio Then RaiseOutputLevel()
        End Sub

        ''' <summary>Raises MediaAudioOutputLevelChanged with levels worked out from volume, balance and mute (0 when paused).</summary>
        Private Sub RaiseOutputLevel()
            Dim left As Single = 0
            Dim right As Single = 0
            If Not _paused AndAlso Not _audio.Mute Then
                Dim v As Single = _audio.Volume
                Dim b As Single = _audio.Balance
                left = v * (1.0F - Math.Max(0.0F, b))
                right = v * (1.0F + Math.Min(0.0F, b))
            End If
            _events.OnOutputLevelChanged(Math.Max(left, right), New Single() {left, right})
        End Sub

#End Region

#Region "Files"

        ''' <summary>The path to open, or Nothing when there is no such file.</summary>
        Private Shared Function ResolvePath(fileName As String) As String
            If String.IsNullOrEmpty(fileName) Then Return Nothing
            Try
                If File.Exists(fileName) Then Return fileName
            Catch ex As Exception
            End Try
            Return Nothing
        End Function

        ''' <summary>
        ''' Reads the length and the kinds of streams from the file headers (TagLib#). When they
        ''' cannot be read, the length is unknown and an .mp3 (or other audio extension) has audio
        ''' only, any other file video and audio.
        ''' </summary>
        Private Shared Sub ReadMediaInfo(path As String, ByRef length As TimeSpan, ByRef hasVideo As Boolean, ByRef hasAudio As Boolean)
            Dim ext As String = IO.Path.GetExtension(path).ToLowerInvariant()
            Select Case ext
                Case ".mp3", ".wav", ".wma", ".m4a", ".aac", ".flac"
                    hasVideo = False
                    hasAudio = True
                Case Else
                    hasVideo = True
                    hasAudio = True
            End Select
            length = TimeSpan.Zero
            Try
                Using f As Global.TagLib.File = Global.TagLib.File.Create(path)
                    If f.Properties IsNot Nothing Then
                        If f.Properties.Duration > TimeSpan.Zero Then length = f.Properties.Duration
                        Dim types As Global.TagLib.MediaTypes = f.Properties.MediaTypes
                        If (types And (Global.TagLib.MediaTypes.Video Or Global.TagLib.MediaTypes.Audio)) <> 0 Then
                            hasVideo = (types And Global.TagLib.MediaTypes.Video) <> 0
                            hasAudio = (types And Global.TagLib.MediaTypes.Audio) <> 0
                        End If
                    End If
                End Using
            Catch ex As Exception
                ' Unknown format or unreadable headers: keep the defaults.
            End Try
        End Sub

#End Region

#Region "IDisposable"

        Public Sub Dispose() Implements IDisposable.Dispose
            If _disposed Then Return
            Try
                If _playing Then
                    CloseMedia()
                    AfterClose(False)
                End If
                _display.Release()
                _clones.RemoveAll()
                _sliders.Release()
            Catch ex As Exception
            End Try
            _disposed = True
            _clock.Stop()
            _clock.Dispose()
            GC.SuppressFinalize(Me)
        End Sub

#End Region

    End Class

End Namespace

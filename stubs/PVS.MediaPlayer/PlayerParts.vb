' Stand-in for the PVS.MediaPlayer library (Windows Media Foundation player): the player's
' events, audio, speed, stream and position parts. They keep state only; nothing is decoded.

Namespace PVS.MediaPlayer

    ''' <summary>The player's events (Player.Events). They are raised on the UI thread.</summary>
    Public Class PlayerEvents

        Private ReadOnly _player As Player

        Friend Sub New(player As Player)
            _player = player
        End Sub

        ''' <summary>The playback position changed (on each timer tick while playing, on seeks and at the start).</summary>
        Public Event MediaPositionChanged As EventHandler(Of PositionEventArgs)
        ''' <summary>Playback ended (stop time, end of media, Stop).</summary>
        Public Event MediaEnded As EventHandler(Of EndedEventArgs)
        ''' <summary>Audio.Volume changed.</summary>
        Public Event MediaAudioVolumeChanged As EventHandler
        ''' <summary>Audio.Balance changed.</summary>
        Public Event MediaAudioBalanceChanged As EventHandler
        ''' <summary>The audio output levels (on each timer tick while playing; once with -1 when playback stops).</summary>
        Public Event MediaAudioOutputLevelChanged As EventHandler(Of PeakLevelEventArgs)

        Friend Sub OnPositionChanged(fromStart As Long, toStop As Long)
            RaiseEvent MediaPositionChanged(_player, New PositionEventArgs(fromStart, toStop))
        End Sub

        Friend Sub OnMediaEnded(reason As StopReason)
            RaiseEvent MediaEnded(_player, New EndedEventArgs(reason))
        End Sub

        Friend Sub OnVolumeChanged()
            RaiseEvent MediaAudioVolumeChanged(_player, EventArgs.Empty)
        End Sub

        Friend Sub OnBalanceChanged()
            RaiseEvent MediaAudioBalanceChanged(_player, EventArgs.Empty)
        End Sub

        Friend Sub OnOutputLevelChanged(master As Single, channels As Single())
            RaiseEvent MediaAudioOutputLevelChanged(_player, New PeakLevelEventArgs(master, channels))
        End Sub

    End Class

    ''' <summary>Audio settings (Player.Audio). They apply to the next media too.</summary>
    Public Class PlayerAudio

        Private ReadOnly _player As Player
        Private _volume As Single = 1.0F
        Private _balance As Single = 0.0F
        Private _mute As Boolean

        Friend Sub New(player As Player)
            _player = player
        End Sub

        ''' <summary>0 to 1 (values outside are clamped). Raises MediaAudioVolumeChanged when it changes.</summary>
        Public Property Volume As Single
            Get
                Return _volume
            End Get
            Set(value As Single)
                If Single.IsNaN(value) Then Return
                value = Math.Max(0.0F, Math.Min(1.0F, value))
                If value = _volume Then Return
                _volume = value
                _player.Sliders.UpdateVolume()
                _player.Events.OnVolumeChanged()
            End Set
        End Property

        ''' <summary>-1 (left) to 1 (right), values outside are clamped. Raises MediaAudioBalanceChanged when it changes.</summary>
        Public Property Balance As Single
            Get
                Return _balance
            End Get
            Set(value As Single)
                If Single.IsNaN(value) Then Return
                value = Math.Max(-1.0F, Math.Min(1.0F, value))
                If value = _balance Then Return
                _balance = value
                _player.Events.OnBalanceChanged()
            End Set
        End Property

        ''' <summary>Silences the output (the output levels become 0); Volume is kept.</summary>
        Public Property Mute As Boolean
            Get
                Return _mute
            End Get
            Set(value As Boolean)
                _mute = value
            End Set
        End Property

    End Class

    ''' <summary>Playback speed (Player.Speed).</summary>
    Public Class PlayerSpeed

        Private _rate As Single = 1.0F

        Friend Sub New()
        End Sub

        ''' <summary>1 is normal speed; clamped to 0.1 to 10.</summary>
        Public Property Rate As Single
            Get
                Return _rate
            End Get
            Set(value As Single)
                If Single.IsNaN(value) Then Return
                _rate = Math.Max(0.1F, Math.Min(10.0F, value))
            End Set
        End Property

    End Class

    ''' <summary>What the playing media has (Player.Has); both False when nothing plays.</summary>
    Public Class PlayerHas

        Private _video As Boolean
        Private _audio As Boolean

        Friend Sub New()
        End Sub

        Public ReadOnly Property Video As Boolean
            Get
                Return _video
            End Get
        End Property

        Public ReadOnly Property Audio As Boolean
            Get
                Return _audio
            End Get
        End Property

        Friend Sub SetStreams(video As Boolean, audio As Boolean)
            _video = video
            _audio = audio
        End Sub

    End Class

    ''' <summary>The playback position (Player.Position).</summary>
    Public Class PlayerPosition

        Private ReadOnly _player As Player

        Friend Sub New(player As Player)
            _player = player
        End Sub

        ''' <summary>The playback position, from the beginning of the media (Zero when nothing plays).</summary>
        Public ReadOnly Property FromStart As TimeSpan
            Get
                Return _player.CurrentPosition
            End Get
        End Property

        ''' <summary>The time left to the stop time (or the end of the media); Zero when nothing plays or unknown.</summary>
        Public ReadOnly Property ToStop As TimeSpan
            Get
                Return _player.TimeToStop
            End Get
        End Property

        ''' <summary>Moves the position by a number of seconds (negative: back), within the media.</summary>
        Public Sub Skip(seconds As Integer)
            If Not _player.Playing Then Return
            _player.SeekTo(_player.CurrentPosition + TimeSpan.FromSeconds(seconds))
        End Sub

    End Class

End Namespace

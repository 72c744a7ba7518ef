' Stand-in for the PVS.MediaPlayer library (Windows Media Foundation player): the event data
' classes of the player's events. Nothing here plays media.

Namespace PVS.MediaPlayer

    ''' <summary>Data of Events.MediaPositionChanged: times in ticks of 100 ns.</summary>
    Public Class PositionEventArgs
        Inherits EventArgs

        Private ReadOnly _fromStart As Long
        Private ReadOnly _toStop As Long

        Friend Sub New(fromStart As Long, toStop As Long)
            _fromStart = fromStart
            _toStop = toStop
        End Sub

        ''' <summary>The playback position (from the beginning of the media), in ticks.</summary>
        Public ReadOnly Property FromStart As Long
            Get
                Return _fromStart
            End Get
        End Property

        ''' <summary>The time left to the stop time (or to the end of the media), in ticks.</summary>
        Public ReadOnly Property ToStop As Long
            Get
                Return _toStop
            End Get
        End Property
    End Class

    ''' <summary>Data of Events.MediaEnded.</summary>
    Public Class EndedEventArgs
        Inherits EventArgs

        Private ReadOnly _reason As StopReason

        Friend Sub New(reason As StopReason)
            _reason = reason
        End Sub

        Public ReadOnly Property StopReason As StopReason
            Get
                Return _reason
            End Get
        End Property
    End Class

    ''' <summary>Data of Events.MediaAudioOutputLevelChanged: peak values 0 to 1, or -1 when nothing plays.</summary>
    Public Class PeakLevelEventArgs
        Inherits EventArgs

        Private ReadOnly _master As Single
        Private ReadOnly _channels As Single()

        Friend Sub New(master As Single, channels As Single())
            _master = master
            _channels = channels
        End Sub

        Public ReadOnly Property MasterPeakValue As Single
            Get
                Return _master
            End Get
        End Property

        ''' <summary>One value per channel: (0) left, (1) right.</summary>
        Public ReadOnly Property ChannelsValues As Single()
            Get
                Return _channels
            End Get
        End Property
    End Class

End Namespace

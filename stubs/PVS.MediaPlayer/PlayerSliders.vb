' Stand-in for the PVS.MediaPlayer library (Windows Media Foundation player): the sliders part.
' TrackBars given to the player follow the position and the volume, and moving them seeks or
' sets the volume.

Namespace PVS.MediaPlayer

    ''' <summary>TrackBars that the player drives (Player.Sliders).</summary>
    Public Class PlayerSliders

        Private Const VolumeMaximum As Integer = 100

        Private ReadOnly _player As Player
        Private ReadOnly _position As PositionSlider
        Private _volume As TrackBar
        Private _updatingVolume As Boolean

        Friend Sub New(player As Player)
            _player = player
            _position = New PositionSlider(player)
        End Sub

        ''' <summary>The position slider.</summary>
        Public ReadOnly Property Position As PositionSlider
            Get
                Return _position
            End Get
        End Property

        ''' <summary>
        ''' A TrackBar for the volume: the player sets its range to 0 - 100 and its value to the
        ''' volume; moving it sets Audio.Volume (value / 100).
        ''' </summary>
        Public Property AudioVolume As TrackBar
            Get
                Return _volume
            End Get
            Set(value As TrackBar)
                If value Is _volume Then Return
                If _volume IsNot Nothing Then RemoveHandler _volume.ValueChanged, AddressOf Volume_ValueChanged
                _volume = value
                If _volume IsNot Nothing Then
                    _updatingVolume = True
                    Try
                        _volume.Minimum = 0
                        _volume.Maximum = VolumeMaximum
                        _volume.SmallChange = 5
                        _volume.LargeChange = 10
                        _volume.TickFrequency = 10
                    Finally
                        _updatingVolume = False
                    End Try
                    UpdateVolume()
                    AddHandler _volume.ValueChanged, AddressOf Volume_ValueChanged
                End If
            End Set
        End Property

        ''' <summary>Shows the current volume on the volume slider.</summary>
        Friend Sub UpdateVolume()
            If _volume Is Nothing OrElse _volume.IsDisposed Then Return
            Dim v As Integer = CInt(Math.Round(_player.Audio.Volume * (_volume.Maximum - _volume.Minimum))) + _volume.Minimum
            v = Math.Max(_volume.Minimum, Math.Min(_volume.Maximum, v))
            If _volume.Value = v Then Return
            _updatingVolume = True
            Try
                _volume.Value = v
            Finally
                _updatingVolume = False
            End Try
        End Sub

        Private Sub Volume_ValueChanged(sender As Object, e As EventArgs)
            If _updatingVolume OrElse _volume Is Nothing Then Return
            Dim range As Integer = _volume.Maximum - _volume.Minimum
            If range <= 0 Then Return
            _updatingVolume = True
            Try
                _player.Audio.Volume = CSng((_volume.Value - _volume.Minimum) / range)
            Finally
                _updatingVolume = False
            End Try
        End Sub

        Friend Sub UpdatePosition()
            _position.Update()
        End Sub

        Friend Sub Release()
            _position.TrackBar = Nothing
            AudioVolume = Nothing
        End Sub

    End Class

    ''' <summary>
    ''' The position slider (Player.Sliders.Position): in seconds, from 0 to the media's length
    ''' (Track) or to the length of the start-to-stop section (Progress). Moving it seeks.
    ''' </summary>
    Public Class PositionSlider

        Private ReadOnly _player As Player
        Private _trackBar As TrackBar
        Private _mode As PositionSliderMode = PositionSliderMode.Track
        Private _updating As Boolean

        Friend Sub New(player As Player)
            _player = player
        End Sub

        Public Property Mode As PositionSliderMode
            Get
                Return _mode
            End Get
            Set(value As PositionSliderMode)
                _mode = value
                Update()
            End Set
        End Property

        Public Property TrackBar As TrackBar
            Get
                Return _trackBar
            End Get
            Set(value As TrackBar)
                If value Is _trackBar Then Return
                If _trackBar IsNot Nothing Then RemoveHandler _trackBar.ValueChanged, AddressOf TrackBar_ValueChanged
                _trackBar = value
                If _trackBar IsNot Nothing Then
                    Update()
                    AddHandler _trackBar.ValueChanged, AddressOf TrackBar_ValueChanged
                End If
            End Set
        End Property

        ''' <summary>The time at slider value 0 and the time the slider covers.</summary>
        Private Sub GetRange(ByRef base As TimeSpan, ByRef total As TimeSpan)
            Dim endTime As TimeSpan = _player.EndTime
            Dim known As Boolean = endTime <> TimeSpan.MaxValue
            If _mode = PositionSliderMode.Progress Then
                base = _player.StartTime
                total = If(known, endTime, _player.CurrentPosition) - base
            Else
                base = TimeSpan.Zero
                If _player.MediaLength > TimeSpan.Zero Then
                    total = _player.MediaLength
                Else
                    total = If(known, endTime, _player.CurrentPosition)
                End If
            End If
            If total < TimeSpan.Zero Then total = TimeSpan.Zero
        End Sub

        ''' <summary>Sets the slider's range and value from the player.</summary>
        Friend Sub Update()
            If _trackBar Is Nothing OrElse _trackBar.IsDisposed Then Return
            _updating = True
            Try
                If _trackBar.Minimum <> 0 Then _trackBar.Minimum = 0
                If Not _player.Playing Then
                    _trackBar.Value = 0
                    Return
                End If
                Dim base As TimeSpan
                Dim total As TimeSpan
                GetRange(base, total)
                Dim maximum As Integer = Math.Max(1, CInt(Math.Min(Integer.MaxValue, Math.Ceiling(total.TotalSeconds))))
                If _trackBar.Maximum <> maximum Then _trackBar.Maximum = maximum
                Dim seconds As Double = Math.Floor((_player.CurrentPosition - base).TotalSeconds)
                Dim value As Integer = CInt(Math.Max(0, Math.Min(maximum, seconds)))
                If _trackBar.Value <> value Then _trackBar.Value = value
            Finally
                _updating = False
            End Try
        End Sub

        Private Sub TrackBar_ValueChanged(sender As Object, e As EventArgs)
            If _updating OrElse Not _player.Playing Then Return
            Dim base As TimeSpan
            Dim total As TimeSpan
            GetRange(base, total)
            _player.SeekTo(base + TimeSpan.FromSeconds(_trackBar.Value - _trackBar.Minimum))
        End Sub

    End Class

End Namespace

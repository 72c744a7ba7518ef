' Stand-in for the PVS.MediaPlayer library (Windows Media Foundation player): the display part.
' No video is decoded: while something plays, the display window and its clones are painted
' black with the file's name and the position on them. Full screen, window dragging, cursor
' hiding and taskbar progress lists are kept here too.

Namespace PVS.MediaPlayer

    ''' <summary>The display window and full screen (Player.Display).</summary>
    Public Class PlayerDisplay

        Private ReadOnly _player As Player
        Private _window As Control
        Private _dragger As FormDragger
        Private _dragEnabled As Boolean
        Private _mode As DisplayMode = DisplayMode.ZoomAndCenter
        Private _fullScreenMode As FullScreenMode

        ' Full screen: the form made full screen and what it had before.
        Private _fullScreen As Boolean
        Private _fsForm As Form
        Private _fsBorder As FormBorderStyle
        Private _fsBounds As Rectangle
        Private _fsState As FormWindowState

        Friend Sub New(player As Player)
            _player = player
        End Sub

        ''' <summary>The control that the video shows in (painted while something plays).</summary>
        Public Property Window As Control
            Get
                Return _window
            End Get
            Set(value As Control)
                If value Is _window Then Return
                Detach()
                _window = value
                If _window IsNot Nothing Then
                    AddHandler _window.Paint, AddressOf Window_Paint
                    _dragger = New FormDragger(_window, Function() _dragEnabled AndAlso Not _fullScreen AndAlso _player.Playing)
                    Refresh()
                End If
            End Set
        End Property

        ''' <summary>When True, dragging the display window moves its form.</summary>
        Public Property DragEnabled As Boolean
            Get
                Return _dragEnabled
            End Get
            Set(value As Boolean)
                _dragEnabled = value
            End Set
        End Property

        ''' <summary>The layout of the video (kept only).</summary>
        Public Property Mode As DisplayMode
            Get
                Return _mode
            End Get
            Set(value As DisplayMode)
                _mode = value
                Refresh()
            End Set
        End Property

        ''' <summary>What full screen applies to (kept; the stand-in always uses the window's form).</summary>
        Public Property FullScreenMode As FullScreenMode
            Get
                Return _fullScreenMode
            End Get
            Set(value As FullScreenMode)
                _fullScreenMode = value
            End Set
        End Property

        ''' <summary>
        ''' True makes the display window's form fill its screen without a border; False puts back
        ''' the border, bounds and window state it had.
        ''' </summary>
        Public Property FullScreen As Boolean
            Get
                Return _fullScreen
            End Get
            Set(value As Boolean)
                If value = _fullScreen Then Return
                If value Then
                    If _window Is Nothing OrElse _window.IsDisposed Then Return
                    Dim f As Form = _window.FindForm()
                    If f Is Nothing OrElse f.IsDisposed Then Return
                    _fsForm = f
                    _fsBorder = f.FormBorderStyle
                    _fsState = f.WindowState
                    _fsBounds = If(f.WindowState = FormWindowState.Normal, f.Bounds, f.RestoreBounds)
                    Dim screenBounds As Rectangle = Screen.FromControl(f).Bounds
                    f.WindowState = FormWindowState.Normal
                    f.FormBorderStyle = FormBorderStyle.None
                    f.Bounds = screenBounds
                    _fullScreen = True
                Else
                    RestoreFromFullScreen()
                End If
                Refresh()
            End Set
        End Property

        Private Sub RestoreFromFullScreen()
            Dim f As Form = _fsForm
            _fullScreen = False
            _fsForm = Nothing
            If f Is Nothing OrElse f.IsDisposed Then Return
            f.FormBorderStyle = _fsBorder
            f.WindowState = FormWindowState.Normal
            f.Bounds = _fsBounds
            If _fsState <> FormWindowState.Normal Then f.WindowState = _fsState
        End Sub

        ''' <summary>Repaints the display window.</summary>
        Friend Sub Refresh()
            If _window IsNot Nothing AndAlso Not _window.IsDisposed Then _window.Invalidate()
        End Sub

        ''' <summary>Lets go of the window (on Dispose), leaving full screen first.</summary>
        Friend Sub Release()
            If _fullScreen Then RestoreFromFullScreen()
            Detach()
            _window = Nothing
        End Sub

        Private Sub Detach()
            If _window Is Nothing Then Return
            RemoveHandler _window.Paint, AddressOf Window_Paint
            If _dragger IsNot Nothing Then _dragger.Detach()
            _dragger = Nothing
            If Not _window.IsDisposed Then _window.Invalidate()
        End Sub

        Private Sub Window_Paint(sender As Object, e As PaintEventArgs)
            PaintMedia(DirectCast(sender, Control), e.Graphics)
        End Sub

        ''' <summary>
        ''' Paints a control as the player shows it: nothing when nothing plays (the control keeps
        ''' its own look); else black, with the file name, the position and the state.
        ''' </summary>
        Friend Sub PaintMedia(c As Control, g As Graphics)
            If Not _player.Playing Then Return
            Dim r As Rectangle = c.ClientRectangle
            g.Clear(Color.Black)
            If r.Width <= 0 OrElse r.Height <= 0 Then Return

            Dim name As String = _player.FileName
            Dim cut As Integer = Math.Max(name.LastIndexOf("/"c), name.LastIndexOf("\"c))
            If cut >= 0 Then name = name.Substring(cut + 1)

            Dim total As TimeSpan = _player.EndTime
            Dim line2 As String = FormatTime(_player.CurrentPosition)
            If total <> TimeSpan.MaxValue Then line2 &= " / " & FormatTime(total)
            If _player.Paused Then line2 &= "  (paused)"
            If _player.Speed.Rate <> 1.0F Then line2 &= "  x" & _player.Speed.Rate.ToString("0.##")
            Dim text As String = name & vbLf & line2
            If Not _player.Has.Video Then text &= vbLf & "(audio only)"

            Using brush As New SolidBrush(Color.White), sf As New StringFormat()
                sf.Alignment = StringAlignment.Center
                sf.LineAlignment = StringAlignment.Center
                sf.Trimming = StringTrimming.EllipsisCharacter
                g.DrawString(text, c.Font, brush, New RectangleF(r.X, r.Y, r.Width, r.Height), sf)
            End Using
        End Sub

        Private Shared Function FormatTime(t As TimeSpan) As String
            If t < TimeSpan.Zero Then t = TimeSpan.Zero
            Return String.Format("{0:00}:{1:00}:{2:00}.{3}", Math.Floor(t.TotalHours), t.Minutes, t.Seconds, t.Milliseconds \ 100)
        End Function

    End Class

    ''' <summary>How a display clone is shown.</summary>
    Public Class CloneProperties

        Private _layout As CloneLayout = CloneLayout.Zoom
        Private _quality As CloneQuality = CloneQuality.Auto
        Private _dragEnabled As Boolean

        Public Property Layout As CloneLayout
            Get
                Return _layout
            End Get
            Set(value As CloneLayout)
                _layout = value
            End Set
        End Property

        Public Property Quality As CloneQuality
            Get
                Return _quality
            End Get
            Set(value As CloneQuality)
                _quality = value
            End Set
        End Property

        ''' <summary>When True, dragging the clone moves its form.</summary>
        Public Property DragEnabled As Boolean
            Get
                Return _dragEnabled
            End Get
            Set(value As Boolean)
                _dragEnabled = value
            End Set
        End Property

        Friend Function Copy() As CloneProperties
            Return DirectCast(MemberwiseClone(), CloneProperties)
        End Function

    End Class

    ''' <summary>Other controls that show the same as the display window (Player.DisplayClones).</summary>
    Public Class PlayerDisplayClones

        Private Class CloneEntry
            Public Control As Control
            Public Properties As CloneProperties
            Public Dragger As FormDragger
        End Class

        Private ReadOnly _player As Player
        Private ReadOnly _clones As New List(Of CloneEntry)

        Friend Sub New(player As Player)
            _player = player
        End Sub

        ''' <summary>Adds a clone (a control already added gets the new properties).</summary>
        Public Sub Add(clone As Control, properties As CloneProperties)
            If clone Is Nothing Then Return
            If properties Is Nothing Then properties = New CloneProperties()
            Dim entry As CloneEntry = Find(clone)
            If entry Is Nothing Then
                entry = New CloneEntry()
                entry.Control = clone
                Dim props As CloneEntry = entry
                entry.Dragger = New FormDragger(clone, Function() props.Properties.DragEnabled AndAlso _player.Playing AndAlso Not _player.Display.FullScreen)
                AddHandler clone.Paint, AddressOf Clone_Paint
                _clones.Add(entry)
            End If
            entry.Properties = properties.Copy()
            If Not clone.IsDisposed Then clone.Invalidate()
        End Sub

        ''' <summary>Lets go of every clone (on Dispose).</summary>
        Friend Sub RemoveAll()
            For Each entry As CloneEntry In _clones
                RemoveHandler entry.Control.Paint, AddressOf Clone_Paint
                entry.Dragger.Detach()
                If Not entry.Control.IsDisposed Then entry.Control.Invalidate()
            Next
            _clones.Clear()
        End Sub

        Friend Sub Refresh()
            For Each entry As CloneEntry In _clones
                If Not entry.Control.IsDisposed Then entry.Control.Invalidate()
            Next
        End Sub

        Private Function Find(clone As Control) As CloneEntry
            For Each entry As CloneEntry In _clones
                If entry.Control Is clone Then Return entry
            Next
            Return Nothing
        End Function

        Private Sub Clone_Paint(sender As Object, e As PaintEventArgs)
            _player.Display.PaintMedia(DirectCast(sender, Control), e.Graphics)
        End Sub

    End Class

    ''' <summary>Hiding the mouse cursor over the player's forms (Player.CursorHide): kept only, Add keeps nothing.</summary>
    Public Class PlayerCursorHide

        Private _delay As Integer = 3
        Private _enabled As Boolean = True

        Friend Sub New()
        End Sub

        Public Sub Add(form As Form)
        End Sub

        ''' <summary>Seconds of mouse inactivity before the cursor is hidden (0 or more).</summary>
        Public Property Delay As Integer
            Get
                Return _delay
            End Get
            Set(value As Integer)
                _delay = Math.Max(0, value)
            End Set
        End Property

        Public Property Enabled As Boolean
            Get
                Return _enabled
            End Get
            Set(value As Boolean)
                _enabled = value
            End Set
        End Property

    End Class

    ''' <summary>Progress on the forms' taskbar buttons (Player.TaskbarProgress): kept only, there is no taskbar here.</summary>
    Public Class PlayerTaskbarProgress

        Friend Sub New()
        End Sub

        Public Sub Add(form As Form)
        End Sub

    End Class

    ''' <summary>Moves a control's (top-level) form when the control is dragged with the left mouse button.</summary>
    Friend Class FormDragger

        Private ReadOnly _control As Control
        Private ReadOnly _canDrag As Func(Of Boolean)
        Private _form As Form
        Private _down As Boolean
        Private _moving As Boolean
        Private _startMouse As Point
        Private _startForm As Point

        Friend Sub New(control As Control, canDrag As Func(Of Boolean))
            _control = control
            _canDrag = canDrag
            AddHandler _control.MouseDown, AddressOf Control_MouseDown
            AddHandler _control.MouseMove, AddressOf Control_MouseMove
            AddHandler _control.MouseUp, AddressOf Control_MouseUp
        End Sub

        Friend Sub Detach()
            RemoveHandler _control.MouseDown, AddressOf Control_MouseDown
            RemoveHandler _control.MouseMove, AddressOf Control_MouseMove
            RemoveHandler _control.MouseUp, AddressOf Control_MouseUp
            _down = False
            _moving = False
            _form = Nothing
        End Sub

        Private Sub Control_MouseDown(sender As Object, e As MouseEventArgs)
            _down = False
            _moving = False
            If e.Button <> MouseButtons.Left OrElse e.Clicks <> 1 OrElse Not _canDrag() Then Return
            Dim f As Form = _control.FindForm()
            If f Is Nothing OrElse Not f.TopLevel OrElse f.WindowState <> FormWindowState.Normal Then Return
            _form = f
            _startMouse = Control.MousePosition
            _startForm = f.Location
            _down = True
        End Sub

        Private Sub Control_MouseMove(sender As Object, e As MouseEventArgs)
            If Not _down OrElse _form Is Nothing OrElse _form.IsDisposed Then Return
            If (e.Button And MouseButtons.Left) = 0 Then
                _down = False
                Return
            End If
            Dim p As Point = Control.MousePosition
            Dim dx As Integer = p.X - _startMouse.X
            Dim dy As Integer = p.Y - _startMouse.Y
            If Not _moving Then
                Dim dragSize As Size = SystemInformation.DragSize
                If Math.Abs(dx) < dragSize.Width AndAlso Math.Abs(dy) < dragSize.Height Then Return
                _moving = True
            End If
            _form.Location = New Point(_startForm.X + dx, _startForm.Y + dy)
        End Sub

        Private Sub Control_MouseUp(sender As Object, e As MouseEventArgs)
            _down = False
            _moving = False
            _form = Nothing
        End Sub

    End Class

End Namespace

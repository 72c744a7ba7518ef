' Stand-in for the author's control library (tsaControls), which cannot be had.
' Written from what the program's forms set, call and handle.


Namespace tsaControls

    ''' <summary>
    ''' On/off switch: a rounded track, green with the knob at the right when on, grey with the
    ''' knob at the left when off. A click (left button released over it) flips it and raises ActiveChanged; setting Active in
    ''' code only repaints.
    ''' </summary>
    Public Class tsaOnOff
        Inherits UserControl

        ''' <summary>Raised when a click flips the switch.</summary>
        Public Event ActiveChanged(Active As Boolean)

        Private _active As Boolean

        Public Sub New()
            SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or
                     ControlStyles.ResizeRedraw Or ControlStyles.UserPaint Or
                     ControlStyles.SupportsTransparentBackColor, True)
            Cursor = Cursors.Hand
            Size = New Size(20, 20)
        End Sub

        Public Property Active As Boolean
            Get
                Return _active
            End Get
            Set(value As Boolean)
                If value = _active Then Return
                _active = value
                Invalidate()
            End Set
        End Property

        ' The flip is done on the button's release (not in OnClick) so that every click counts, also
        ' the second of a quick pair, which the framework reports as a double click.
        Protected Overrides Sub OnMouseUp(e As MouseEventArgs)
            MyBase.OnMouseUp(e)
            If e.Button = MouseButtons.Left AndAlso ClientRectangle.Contains(e.Location) Then
                Active = Not _active
                RaiseEvent ActiveChanged(_active)
            End If
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dim w As Integer = ClientSize.Width - 1
            Dim h As Integer = Math.Min(ClientSize.Height - 1, Math.Max(6, w \ 2 + 2))
            If w < 6 OrElse h < 4 Then Return
            Dim top As Single = (ClientSize.Height - 1 - h) / 2.0!
            Dim track As New RectangleF(0, top, w, h)
            Dim g As Graphics = e.Graphics
            g.SmoothingMode = SmoothingMode.AntiAlias
            ' A disabled switch is drawn faded.
            Dim a As Integer = If(Enabled, 255, 110)
            Using path As GraphicsPath = RoundRect(track, h / 2.0!)
                Using br As New SolidBrush(Color.FromArgb(a, If(_active, Color.FromArgb(76, 175, 80), Color.FromArgb(120, 120, 120))))
                    g.FillPath(br, path)
                End Using
                Using p As New Pen(Color.FromArgb(a, If(_active, Color.FromArgb(56, 142, 60), Color.FromArgb(90, 90, 90))))
                    g.DrawPath(p, path)
                End Using
            End Using
            Dim d As Single = h - 4
            Dim kx As Single = If(_active, w - 2 - d, 2)
            Using br As New SolidBrush(Color.FromArgb(a, If(_active, Color.White, Color.Gainsboro)))
                g.FillEllipse(br, kx, top + 2, d, d)
            End Using
        End Sub

        Protected Overrides Sub OnEnabledChanged(e As EventArgs)
            MyBase.OnEnabledChanged(e)
            Invalidate()
        End Sub

        Private Shared Function RoundRect(r As RectangleF, radius As Single) As GraphicsPath
            Dim p As New GraphicsPath()
            Dim d As Single = Math.Min(radius * 2, Math.Min(r.Width, r.Height))
            p.AddArc(r.X, r.Y, d, d, 90, 180)
            p.AddArc(r.Right - d, r.Y, d, d, 270, 180)
            p.CloseFigure()
            Return p
        End Function

    End Class

End Namespace

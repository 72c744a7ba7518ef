' Stand-in for the author's control library (tsaControls), which cannot be had.
' Written from what the program's forms set, call and handle.


Namespace tsaControls

    ''' <summary>
    ''' Flat header bar of a borderless form: a gradient with a border and a title, the window
    ''' buttons (info, minimize, maximize, close) at the right, and, with MoveForm, dragging the
    ''' bar moves its form.
    ''' </summary>
    Public Class tsaFlatFormHeader
        Inherits UserControl

        ''' <summary>Raised when the info button is clicked.</summary>
        Public Event Information_Click(sender As Object, e As EventArgs)

        Private _color1 As Color = Color.FromArgb(64, 64, 64)
        Private _color2 As Color = Color.FromArgb(64, 64, 64)
        Private _gradientMode As LinearGradientMode = LinearGradientMode.Vertical
        Private _borderColor As Color = Color.FromArgb(64, 64, 64)
        Private _borderWidth As Integer = 1
        Private _titleText As String = ""
        Private _titleColor As Color = Color.White
        Private _titleFont As Font = New Font("Microsoft Sans Serif", 9.75!)

        Private ReadOnly btClose As HeaderButton
        Private ReadOnly btMaximize As HeaderButton
        Private ReadOnly btMinimize As HeaderButton
        Private ReadOnly btInfo As HeaderButton
        Private ReadOnly tips As New ToolTip() With {.ShowAlways = True}

        Private dragging As Boolean
        Private dragStartCursor As Point
        Private dragStartForm As Point

        Public Sub New()
            SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or
                     ControlStyles.ResizeRedraw Or ControlStyles.UserPaint, True)
            ' Buttons in right-to-left order.
            btClose = New HeaderButton("X", Color.Firebrick)
            btMaximize = New HeaderButton(ChrW(&H25A1), Color.SteelBlue)
            btMinimize = New HeaderButton("_", Color.SteelBlue)
            btInfo = New HeaderButton("i", Color.SteelBlue)
            For Each b As HeaderButton In Buttons()
                Controls.Add(b)
                AddHandler b.Click, AddressOf HeaderButton_Click
            Next
            TextCloseIcon = "Close"
            TextMaximizeIcon = "Maximize"
            TextMinimizeIcon = "Minimize"
            TextInfoIcon = "Information"
            Size = New Size(300, 30)
            ApplyButtonColors()
        End Sub

        Private Function Buttons() As HeaderButton()
            Return New HeaderButton() {btClose, btMaximize, btMinimize, btInfo}
        End Function

#Region "Look"
        Public Property Color1 As Color
            Get
                Return _color1
            End Get
            Set(value As Color)
                _color1 = value
                ApplyButtonColors()
                InvalidateAll()
            End Set
        End Property

        Public Property Color2 As Color
            Get
                Return _color2
            End Get
            Set(value As Color)
                _color2 = value
                InvalidateAll()
            End Set
        End Property

        Public Property GradientMode As LinearGradientMode
            Get
                Return _gradientMode
            End Get
            Set(value As LinearGradientMode)
                _gradientMode = value
                InvalidateAll()
            End Set
        End Property

        Public Property BorderColor As Color
            Get
                Return _borderColor
            End Get
            Set(value As Color)
                _borderColor = value
                Invalidate()
            End Set
        End Property

        Public Property BorderWidth As Integer
            Get
                Return _borderWidth
            End Get
            Set(value As Integer)
                _borderWidth = Math.Max(0, value)
                PerformLayout()
                Invalidate()
            End Set
        End Property

        Public Property TitleText As String
            Get
                Return _titleText
            End Get
            Set(value As String)
                _titleText = If(value, "")
                Invalidate()
            End Set
        End Property

        Public Property TitleColor As Color
            Get
                Return _titleColor
            End Get
            Set(value As Color)
                _titleColor = value
                ApplyButtonColors()
                Invalidate()
            End Set
        End Property

        Public Property TitleFont As Font
            Get
                Return _titleFont
            End Get
            Set(value As Font)
                _titleFont = If(value, Me.Font)
                Invalidate()
            End Set
        End Property
#End Region

#Region "Buttons"
        ''' <summary>Shows the close button.</summary>
        Public Property CloseButton As Boolean
            Get
                Return btClose.Shown
            End Get
            Set(value As Boolean)
                ShowButton(btClose, value)
            End Set
        End Property

        ''' <summary>Shows the minimize button.</summary>
        Public Property MinimizeButton As Boolean
            Get
                Return btMinimize.Shown
            End Get
            Set(value As Boolean)
                ShowButton(btMinimize, value)
            End Set
        End Property

        ''' <summary>Shows the maximize button (it toggles Maximized / Normal).</summary>
        Public Property MaximizeButton As Boolean
            Get
                Return btMaximize.Shown
            End Get
            Set(value As Boolean)
                ShowButton(btMaximize, value)
            End Set
        End Property

        ''' <summary>Shows the info button, which raises Information_Click.</summary>
        Public Property InfoButton As Boolean
            Get
                Return btInfo.Shown
            End Get
            Set(value As Boolean)
                ShowButton(btInfo, value)
            End Set
        End Property

        ''' <summary>The close button closes the header's form.</summary>
        Public Property CloseWithCloseIcon As Boolean = True

        ''' <summary>Dragging the header with the left button moves its form.</summary>
        Public Property MoveForm As Boolean = True

        Public Property TextCloseIcon As String
            Get
                Return tips.GetToolTip(btClose)
            End Get
            Set(value As String)
                tips.SetToolTip(btClose, value)
            End Set
        End Property

        Public Property TextMinimizeIcon As String
            Get
                Return tips.GetToolTip(btMinimize)
            End Get
            Set(value As String)
                tips.SetToolTip(btMinimize, value)
            End Set
        End Property

        Public Property TextMaximizeIcon As String
            Get
                Return tips.GetToolTip(btMaximize)
            End Get
            Set(value As String)
                tips.SetToolTip(btMaximize, value)
            End Set
        End Property

        Public Property TextInfoIcon As String
            Get
                Return tips.GetToolTip(btInfo)
            End Get
            Set(value As String)
                tips.SetToolTip(btInfo, value)
            End Set
        End Property

        Private Sub ShowButton(b As HeaderButton, value As Boolean)
            b.Shown = value
            b.Visible = value
            PerformLayout()
            Invalidate()
        End Sub

        Private Sub InvalidateAll()
            Invalidate(True)
        End Sub

        Private Sub ApplyButtonColors()
            For Each b As HeaderButton In Buttons()
                b.BackColor = _color1
                b.ForeColor = _titleColor
            Next
        End Sub

        Private Sub HeaderButton_Click(sender As Object, e As EventArgs)
            Dim f As Form = FindForm()
            If sender Is btInfo Then
                RaiseEvent Information_Click(Me, EventArgs.Empty)
            ElseIf f Is Nothing Then
                Return
            ElseIf sender Is btClose Then
                If CloseWithCloseIcon Then f.Close()
            ElseIf sender Is btMinimize Then
                f.WindowState = FormWindowState.Minimized
            ElseIf sender Is btMaximize Then
                If f.WindowState = FormWindowState.Maximized Then
                    f.WindowState = FormWindowState.Normal
                Else
                    f.WindowState = FormWindowState.Maximized
                End If
            End If
        End Sub
#End Region

        Protected Overrides Sub OnLayout(e As LayoutEventArgs)
            MyBase.OnLayout(e)
            Dim bw As Integer = _borderWidth
            Dim h As Integer = Math.Max(8, Math.Min(ClientSize.Height - 2 * bw, 26))
            Dim w As Integer = h + 6
            Dim x As Integer = ClientSize.Width - bw
            Dim y As Integer = (ClientSize.Height - h) \ 2
            For Each b As HeaderButton In Buttons()
                If b.Shown Then
                    x -= w
                    b.SetBounds(x, y, w, h)
                End If
            Next
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            Dim r As Rectangle = ClientRectangle
            If r.Width <= 0 OrElse r.Height <= 0 Then Return
            PaintBand(e.Graphics, r, _color1, _color2, _gradientMode, _borderColor, _borderWidth)
            ' The title runs from the left up to the first shown button.
            Dim right As Integer = r.Width - _borderWidth
            For Each b As HeaderButton In Buttons()
                If b.Shown Then right = Math.Min(right, b.Left)
            Next
            Dim tr As New Rectangle(_borderWidth + 8, 0, Math.Max(0, right - _borderWidth - 12), r.Height)
            TextRenderer.DrawText(e.Graphics, _titleText, _titleFont, tr, _titleColor,
                                  TextFormatFlags.Left Or TextFormatFlags.VerticalCenter Or
                                  TextFormatFlags.SingleLine Or TextFormatFlags.EndEllipsis)
            MyBase.OnPaint(e)
        End Sub

#Region "Moving the form"
        Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
            MyBase.OnMouseDown(e)
            Dim f As Form = FindForm()
            If MoveForm AndAlso e.Button = MouseButtons.Left AndAlso f IsNot Nothing AndAlso
               f.WindowState = FormWindowState.Normal Then
                dragging = True
                dragStartCursor = Cursor.Position
                dragStartForm = f.Location
            End If
        End Sub

        Protected Overrides Sub OnMouseMove(e As MouseEventArgs)
            MyBase.OnMouseMove(e)
            If dragging Then
                Dim f As Form = FindForm()
                If f Is Nothing Then Return
                Dim c As Point = Cursor.Position
                f.Location = New Point(dragStartForm.X + c.X - dragStartCursor.X,
                                       dragStartForm.Y + c.Y - dragStartCursor.Y)
            End If
        End Sub

        Protected Overrides Sub OnMouseUp(e As MouseEventArgs)
            MyBase.OnMouseUp(e)
            dragging = False
        End Sub
#End Region

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing Then tips.Dispose()
            MyBase.Dispose(disposing)
        End Sub

        ''' <summary>A small flat window button showing a text glyph.</summary>
        Private Class HeaderButton
            Inherits Label

            Public Shown As Boolean = True
            Private ReadOnly hoverColor As Color
            Private hot As Boolean

            Public Sub New(glyph As String, hover As Color)
                Text = glyph
                hoverColor = hover
                TextAlign = ContentAlignment.MiddleCenter
                Font = New Font(FontFamily.GenericSansSerif, 10.0!, FontStyle.Bold)
                Cursor = Cursors.Hand
                AutoSize = False
            End Sub

            Protected Overrides Sub OnMouseEnter(e As EventArgs)
                MyBase.OnMouseEnter(e)
                hot = True
                Invalidate()
            End Sub

            Protected Overrides Sub OnMouseLeave(e As EventArgs)
                MyBase.OnMouseLeave(e)
                hot = False
                Invalidate()
            End Sub

            Protected Overrides Sub OnPaintBackground(e As PaintEventArgs)
                Dim header As tsaFlatFormHeader = TryCast(Parent, tsaFlatFormHeader)
                If hot OrElse header Is Nothing OrElse header.ClientSize.Width <= 0 OrElse header.ClientSize.Height <= 0 Then
                    Using br As New SolidBrush(If(hot, hoverColor, BackColor))
                        e.Graphics.FillRectangle(br, ClientRectangle)
                    End Using
                Else
                    ' The header's gradient shows through.
                    Dim r As New Rectangle(-Left, -Top, header.ClientSize.Width, header.ClientSize.Height)
                    Using br As New LinearGradientBrush(r, header.Color1, header.Color2, header.GradientMode)
                        e.Graphics.FillRectangle(br, ClientRectangle)
                    End Using
                End If
            End Sub
        End Class

    End Class

End Namespace

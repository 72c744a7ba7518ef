' Stand-in for the author's control library (tsaControls), which cannot be had.
' Written from what the program's forms set, call and handle.


Namespace tsaControls

    ''' <summary>
    ''' Side band of a form: a gradient with a border, an optional icon at the top (Image, or the
    ''' form's Icon with IconForm) and InfoText written up the band from the bottom.
    ''' </summary>
    Public Class tsaInfoPanel
        Inherits Panel

        Private _color1 As Color = Color.FromArgb(64, 64, 64)
        Private _color2 As Color = Color.FromArgb(64, 64, 64)
        Private _gradientMode As LinearGradientMode = LinearGradientMode.Horizontal
        Private _borderColor As Color = Color.Transparent
        Private _borderWidth As Integer = 1
        Private _infoText As String = ""
        Private _infoColor As Color = Color.White
        Private _infoFont As Font = New Font("Microsoft Sans Serif", 13.75!)
        Private _image As Image
        Private _iconVisible As Boolean
        Private _iconForm As Boolean

        Public Sub New()
            SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or
                     ControlStyles.ResizeRedraw Or ControlStyles.UserPaint, True)
            Size = New Size(40, 200)
        End Sub

        Public Property Color1 As Color
            Get
                Return _color1
            End Get
            Set(value As Color)
                _color1 = value
                Invalidate()
            End Set
        End Property

        Public Property Color2 As Color
            Get
                Return _color2
            End Get
            Set(value As Color)
                _color2 = value
                Invalidate()
            End Set
        End Property

        Public Property GradientMode As LinearGradientMode
            Get
                Return _gradientMode
            End Get
            Set(value As LinearGradientMode)
                _gradientMode = value
                Invalidate()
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
                Invalidate()
            End Set
        End Property

        ''' <summary>Text written along the band, bottom to top.</summary>
        Public Property InfoText As String
            Get
                Return _infoText
            End Get
            Set(value As String)
                _infoText = If(value, "")
                Invalidate()
            End Set
        End Property

        Public Property InfoColor As Color
            Get
                Return _infoColor
            End Get
            Set(value As Color)
                _infoColor = value
                Invalidate()
            End Set
        End Property

        Public Property InfoFont As Font
            Get
                Return _infoFont
            End Get
            Set(value As Font)
                _infoFont = If(value, Me.Font)
                Invalidate()
            End Set
        End Property

        ''' <summary>Picture shown at the top of the band when IconVisible.</summary>
        Public Property Image As Image
            Get
                Return _image
            End Get
            Set(value As Image)
                _image = value
                Invalidate()
            End Set
        End Property

        ''' <summary>Shows the icon (Image, or the form's Icon with IconForm) at the top.</summary>
        Public Property IconVisible As Boolean
            Get
                Return _iconVisible
            End Get
            Set(value As Boolean)
                _iconVisible = value
                Invalidate()
            End Set
        End Property

        ''' <summary>The icon shown is the form's Icon instead of Image.</summary>
        Public Property IconForm As Boolean
            Get
                Return _iconForm
            End Get
            Set(value As Boolean)
                _iconForm = value
                Invalidate()
            End Set
        End Property

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            Dim r As Rectangle = ClientRectangle
            If r.Width <= 0 OrElse r.Height <= 0 Then Return
            Dim g As Graphics = e.Graphics
            Using br As New LinearGradientBrush(r, _color1, _color2, _gradientMode)
                g.FillRectangle(br, r)
            End Using
            If _borderWidth > 0 AndAlso _borderColor.A > 0 Then
                Using p As New Pen(_borderColor, _borderWidth)
                    Dim o As Single = _borderWidth / 2.0!
                    g.DrawRectangle(p, o - 0.5!, o - 0.5!, r.Width - _borderWidth, r.Height - _borderWidth)
                End Using
            End If

            ' Icon at the top, as wide as the band less a margin.
            Dim pad As Integer = _borderWidth + 4
            Dim iconBottom As Integer = pad
            If _iconVisible Then
                Dim side As Integer = Math.Max(0, Math.Min(r.Width - 2 * pad, 48))
                Dim ir As New Rectangle((r.Width - side) \ 2, pad, side, side)
                If side > 0 Then
                    Dim f As Form = FindForm()
                    If _iconForm AndAlso f IsNot Nothing AndAlso f.Icon IsNot Nothing Then
                        g.DrawIcon(f.Icon, ir)
                        iconBottom = ir.Bottom + 4
                    ElseIf Not _iconForm AndAlso _image IsNot Nothing Then
                        g.DrawImage(_image, ir)
                        iconBottom = ir.Bottom + 4
                    End If
                End If
            End If

            ' Text rotated to read upwards, starting near the bottom, centred across the band.
            If _infoText.Length > 0 Then
                Dim sz As SizeF = g.MeasureString(_infoText, _infoFont)
                Dim state As GraphicsState = g.Save()
                g.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAlias
                g.TranslateTransform((r.Width - sz.Height) / 2.0!, r.Height - pad)
                g.RotateTransform(-90)
                Using br As New SolidBrush(_infoColor)
                    g.DrawString(_infoText, _infoFont, br, 0, 0)
                End Using
                g.Restore(state)
            End If
            MyBase.OnPaint(e)
        End Sub

    End Class

End Namespace

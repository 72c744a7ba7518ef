' Stand-in for the author's control library (tsaControls), which cannot be had.
' Written from what the program's forms set, call and handle.


Namespace tsaControls

    ''' <summary>
    ''' Side band of a form: a gradient with a border and InfoText written up the band from the
    ''' bottom.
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

        ''' <summary>Kept only: the program's one band shows no icon (IconVisible False).</summary>
        Public Property Image As Image
        Public Property IconVisible As Boolean
        Public Property IconForm As Boolean

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            Dim r As Rectangle = ClientRectangle
            If r.Width <= 0 OrElse r.Height <= 0 Then Return
            Dim g As Graphics = e.Graphics
            PaintBand(g, r, _color1, _color2, _gradientMode, _borderColor, _borderWidth)
            Dim pad As Integer = _borderWidth + 4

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

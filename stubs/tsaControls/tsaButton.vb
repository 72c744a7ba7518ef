' Stand-in for the author's control library (tsaControls), which cannot be had.
' Written from what the program's forms set, call and handle.


Namespace tsaControls

    ''' <summary>
    ''' Flat button with a coloured border and a highlight colour while the mouse is over it.
    ''' The border and highlight show with FlatStyle.Flat, which is what the forms set.
    ''' </summary>
    Public Class tsaButton
        Inherits Button

        Private _borderColor As Color = Color.FromArgb(64, 64, 64)
        Private _borderWidth As Single = 1.0!
        Private _highlightColor As Color = Color.SteelBlue
        Private _highlightBorder As Boolean = True
        Private hot As Boolean

        Public Sub New()
            ApplyBorder()
            FlatAppearance.MouseOverBackColor = _highlightColor
        End Sub

        ''' <summary>Colour of the flat border.</summary>
        Public Property BorderColor As Color
            Get
                Return _borderColor
            End Get
            Set(value As Color)
                _borderColor = value
                ApplyBorder()
            End Set
        End Property

        ''' <summary>Width of the flat border; any width above 0 and below 1 draws a 1-pixel border.</summary>
        Public Property BorderWidth As Single
            Get
                Return _borderWidth
            End Get
            Set(value As Single)
                _borderWidth = Math.Max(0!, value)
                ApplyBorder()
            End Set
        End Property

        ''' <summary>Back colour while the mouse is over the button.</summary>
        Public Property HighlightColor As Color
            Get
                Return _highlightColor
            End Get
            Set(value As Color)
                _highlightColor = value
                FlatAppearance.MouseOverBackColor = value
                ApplyBorder()
            End Set
        End Property

        ''' <summary>While the mouse is over the button the border takes the highlight colour too.</summary>
        <DefaultValue(True)>
        Public Property HighlightBorder As Boolean
            Get
                Return _highlightBorder
            End Get
            Set(value As Boolean)
                _highlightBorder = value
                ApplyBorder()
            End Set
        End Property

        Private Sub ApplyBorder()
            FlatAppearance.BorderSize = If(_borderWidth <= 0!, 0, Math.Max(1, CInt(Math.Round(_borderWidth))))
            FlatAppearance.BorderColor = If(hot AndAlso _highlightBorder, _highlightColor, _borderColor)
        End Sub

        Protected Overrides Sub OnMouseEnter(e As EventArgs)
            hot = True
            ApplyBorder()
            MyBase.OnMouseEnter(e)
        End Sub

        Protected Overrides Sub OnMouseLeave(e As EventArgs)
            hot = False
            ApplyBorder()
            MyBase.OnMouseLeave(e)
        End Sub

    End Class

End Namespace

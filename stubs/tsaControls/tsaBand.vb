' Stand-in for the author's control library (tsaControls), which cannot be had.
' Written from what the program's forms set, call and handle.


Namespace tsaControls

    ''' <summary>The painting that the header and the info panel share.</summary>
    Friend Module tsaBand

        ''' <summary>Fills r with the gradient and draws the border inside it (none when the width is 0 or the colour transparent).</summary>
        Friend Sub PaintBand(g As Graphics, r As Rectangle, color1 As Color, color2 As Color, mode As LinearGradientMode, borderColor As Color, borderWidth As Integer)
            Using br As New LinearGradientBrush(r, color1, color2, mode)
                g.FillRectangle(br, r)
            End Using
            If borderWidth > 0 AndAlso borderColor.A > 0 Then
                Using p As New Pen(borderColor, borderWidth)
                    Dim o As Single = borderWidth / 2.0!
                    g.DrawRectangle(p, o - 0.5!, o - 0.5!, r.Width - borderWidth, r.Height - borderWidth)
                End Using
            End If
        End Sub

    End Module

End Namespace

' Stand-in for the author's control library (tsaControls), which cannot be had.
' Written from what the program's forms set, call and handle.

Namespace tsaControls

    ''' <summary>
    ''' Grip for a form's bottom-right corner: dragging it with the left button resizes the form.
    ''' Without an Image it draws grip dots.
    ''' </summary>
    Public Class tsaPicResizer
        Inherits PictureBox

        Private dragging As Boolean
        Private startCursor As Point
        Private startSize As Size

        Public Sub New()
            Cursor = Cursors.SizeNWSE
            Size = New Size(16, 16)
        End Sub

        Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
            MyBase.OnMouseDown(e)
            Dim f As Form = FindForm()
            If e.Button = MouseButtons.Left AndAlso f IsNot Nothing AndAlso f.WindowState = FormWindowState.Normal Then
                dragging = True
                startCursor = Cursor.Position
                startSize = f.Size
            End If
        End Sub

        Protected Overrides Sub OnMouseMove(e As MouseEventArgs)
            MyBase.OnMouseMove(e)
            If Not dragging Then Return
            Dim f As Form = FindForm()
            If f Is Nothing Then Return
            Dim c As Point = Cursor.Position
            f.Size = New Size(Math.Max(startSize.Width + c.X - startCursor.X, 50),
                              Math.Max(startSize.Height + c.Y - startCursor.Y, 30))
        End Sub

        Protected Overrides Sub OnMouseUp(e As MouseEventArgs)
            MyBase.OnMouseUp(e)
            dragging = False
        End Sub

        Protected Overrides Sub OnPaint(pe As PaintEventArgs)
            MyBase.OnPaint(pe)
            If Image IsNot Nothing Then Return
            ' Six dots in a triangle towards the bottom-right corner.
            Dim w As Integer = ClientSize.Width, h As Integer = ClientSize.Height
            Using br As New SolidBrush(Color.Gray)
                For i As Integer = 0 To 2
                    For j As Integer = 0 To 2 - i
                        pe.Graphics.FillRectangle(br, w - 4 - 4 * j, h - 4 - 4 * i, 2, 2)
                    Next
                Next
            End Using
        End Sub

    End Class

End Namespace

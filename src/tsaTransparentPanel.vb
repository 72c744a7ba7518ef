''' <summary>
''' The panel that FreezePanels brings in front of the session and topic lists while a video plays.
''' It draws the controls behind it in its place, so the lists stay visible, while it takes their
''' clicks.
''' </summary>
Public Class tsaTransparentPanel
    Inherits Panel

    Protected Overrides ReadOnly Property CreateParams As CreateParams
        Get
            Dim cp As CreateParams = MyBase.CreateParams
            ' WS_EX_TRANSPARENT: the siblings below are painted first.
            cp.ExStyle = cp.ExStyle Or &H20
            Return cp
        End Get
    End Property

    Protected Overrides Sub OnPaintBackground(e As PaintEventArgs)
        If Parent Is Nothing Then Exit Sub
        ' Controls later in the parent's collection lie behind this one: the farthest is drawn first.
        For i As Integer = Parent.Controls.Count - 1 To Parent.Controls.GetChildIndex(Me) + 1 Step -1
            Dim ctrl As Control = Parent.Controls(i)
            If ctrl.Visible AndAlso ctrl.Width > 0 AndAlso ctrl.Height > 0 AndAlso ctrl.Bounds.IntersectsWith(Bounds) Then
                Using bmp As New Bitmap(ctrl.Width, ctrl.Height)
                    ctrl.DrawToBitmap(bmp, New Rectangle(Point.Empty, ctrl.Size))
                    e.Graphics.DrawImage(bmp, ctrl.Left - Left, ctrl.Top - Top)
                End Using
            End If
        Next
    End Sub

End Class

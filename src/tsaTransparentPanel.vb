''' <summary>
''' The panel that FreezePanels brings in front of the session and topic lists while a video plays.
''' While it lies behind them it keeps a copy of what they show on screen, and once in front it
''' paints that copy, so the lists stay visible under it while it takes their clicks.
''' </summary>
Public Class tsaTransparentPanel
    Inherits Panel

    Private WithEvents tmCopia As New Timer With {.Interval = 500, .Enabled = True}
    Private oCopia As Bitmap

    Private Sub tmCopia_Tick(sender As Object, e As EventArgs) Handles tmCopia.Tick
        Try
            If Parent Is Nothing OrElse Parent.Controls.GetChildIndex(Me) = 0 OrElse Not Parent.Visible OrElse Width = 0 OrElse Height = 0 Then Exit Sub
            ' Only a panel wholly on the screen can be copied from it.
            If Not SystemInformation.VirtualScreen.Contains(RectangleToScreen(ClientRectangle)) Then Exit Sub
            Dim bmp As New Bitmap(Width, Height)
            Using g As Graphics = Graphics.FromImage(bmp)
                g.CopyFromScreen(PointToScreen(Point.Empty), Point.Empty, Size)
            End Using
            If oCopia IsNot Nothing Then oCopia.Dispose()
            oCopia = bmp
        Catch ex As Exception
        End Try
    End Sub

    Protected Overrides Sub OnPaintBackground(e As PaintEventArgs)
        If oCopia Is Nothing Then MyBase.OnPaintBackground(e) Else e.Graphics.DrawImage(oCopia, 0, 0)
    End Sub

    Protected Overrides Sub Dispose(disposing As Boolean)
        If disposing Then tmCopia.Dispose()
        MyBase.Dispose(disposing)
    End Sub

End Class

Public Class Video
#Region "DECLARATIONS"
    Public MoveForm As Boolean
    Public MoveForm_MousePosition As Point
#End Region

#Region "PICIMAGE"
    Public Sub LoadFile(FilePath As String)
        Try
            ' Shown and brought in front of paVideo before loading; a failed load is ignored and
            ' leaves it in front.
            picImage.Visible = True
            picImage.BringToFront()
            picImage.Load(GetFullPath(FilePath))
        Catch ex As Exception
        End Try
    End Sub

    Public Sub SetVideo()
        picImage.Visible = False
        picImage.SendToBack()
        picImage.Image = Nothing
    End Sub

    Private Sub DoubleClick(sender As Object, e As EventArgs) Handles paVideo.DoubleClick, picImage.DoubleClick
        ' Ctrl+double-click toggles the window border; a plain double-click toggles the player's
        ' full screen.
        If My.Computer.Keyboard.CtrlKeyDown Then
            If Me.FormBorderStyle = FormBorderStyle.None Then
                Me.FormBorderStyle = FormBorderStyle.Sizable
            Else
                Me.FormBorderStyle = FormBorderStyle.None
            End If
        Else
            If myPlayer.Display.FullScreen Then
                myPlayer.Display.FullScreen = False
            Else
                myPlayer.Display.FullScreen = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Only picImage starts a drag; paVideo has no mouse handlers.
    ''' </summary>
    Public Sub MoveForm_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picImage.MouseDown
        'Mouse button down, selected to move
        If e.Button = MouseButtons.Left Then
            MoveForm = True
            Me.Cursor = Cursors.NoMove2D
            MoveForm_MousePosition = e.Location
        End If
    End Sub
    Public Sub MoveForm_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picImage.MouseMove
        'If mouse button has selected to move the form (on mouse up down), this code will start to move the form with pointer
        If MoveForm Then
            ' e.Location is relative to picImage, which moves with the form, so the offset from
            ' the grab point is the drag distance: grabbed at (100,50), pointer at (110,55) moves
            ' the form by (10,5).
            Me.Location = Me.Location + (e.Location - MoveForm_MousePosition)
        End If
    End Sub
    Public Sub MoveForm_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picImage.MouseUp
        'Mouse button is no longer down, so ending move (dont move form with pointer until mouse button down again)
        If e.Button = MouseButtons.Left Then
            MoveForm = False
            Me.Cursor = Cursors.Default
        End If
    End Sub
#End Region

    Private Sub paVideo_Paint(sender As Object, e As PaintEventArgs) Handles paVideo.Paint

    End Sub
End Class

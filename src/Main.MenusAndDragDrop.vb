' Handles the main form's menu commands, its shutdown, the display mode of the lvTemas list and
' drag-and-drop reordering of that list. The menu handlers open the Options or Maintenance dialogs
' and then call ChangeConfig, so settings are reapplied after each dialog closes. Closing from the
' menu or from the window both go through CloseSystem, which asks for confirmation and then either
' ends the process or cancels the close. The three drag handlers act only while SesionReOrder is
' True: ItemDrag starts a move with the selected items, DragEnter accepts that collection type,
' and DragDrop moves clones of the items to the drop position.
Imports System.ComponentModel
Imports System.IO
Imports System.Xml
Partial Public Class Main
    Inherits System.Windows.Forms.Form

    Private Sub paROuputLevel_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles paROuputLevel.Paint
        Try
            ' Draws a bar rightLevel pixels wide across the full client height; any drawing error
            ' is ignored.
            e.Graphics.FillRectangle(levelBrush, 0, 0, rightLevel, _
                          paROuputLevel.ClientRectangle.Height)
        Catch ex As Exception

        End Try
    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' The wasDisposed flag makes a second Dispose call skip releasing myPlayer and
            ' components, while MyBase.Dispose in Finally still runs every time.
            If Not wasDisposed Then
                wasDisposed = True
                If disposing Then
                    myPlayer.Dispose()
                    If components IsNot Nothing Then
                        components.Dispose()
                    End If
                End If
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    Private Sub btMenu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btMenu.Click
        Try
            ' Opens the menu at the mouse's screen position, then moves focus to the header
            ' control.
            mnuOpciones.Show(Cursor.Position)
            TsaFlatFormHeader1.Select()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub mnuOpcs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuOpcs.Click
        Try
            Dim theObj As New Options()
            theObj.ShowDialog()
            theObj.Dispose()
            ' ShowDialog blocks until the dialog closes, so ChangeConfig reads the settings as the
            ' dialog left them.
            ChangeConfig()
        Catch ex As Exception
            WriteLog("mnuOpcs_Click", ex)
            SetStatus("Error de mnuOpcs_Click: " & ex.Message)
        End Try
    End Sub

    Private Sub mnuMant_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuMant.Click
        Try
            Dim theObj As New Maintenance()
            theObj.ShowDialog()
            ' Data is reloaded only when the maintenance form sets ReloadXML; ChangeConfig runs
            ' either way.
            If theObj.ReloadXML Then LoadData()
            ChangeConfig()
        Catch ex As Exception
            WriteLog("mnuMant_Click", ex)
            SetStatus("Error de mnuMant_Click: " & ex.Message)
        End Try
    End Sub

    Private Sub mnuCrono_Click(sender As Object, e As EventArgs) Handles mnuCrono.Click
        Try
            Dim auxFile As String = Path.Combine(Application.StartupPath, "dormevanStopWatch.exe")
            ' Starts the stopwatch program from the application folder only if the file is there;
            ' any launch error is ignored.
            If File.Exists(auxFile) = True Then System.Diagnostics.Process.Start(auxFile)
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Main_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        ' Passing e lets a "No" answer cancel the window close.
        CloseSystem(e)
    End Sub

    Private Sub mnuCerrar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCerrar.Click
        CloseSystem()
    End Sub


    Private Sub CloseSystem(Optional ByVal e As CancelEventArgs = Nothing)
        Try
            ' On Yes, the stopwatch process is killed by name, the form is disposed and End stops
            ' the application at once.
            If MessageBox.Show("Seguro de que desea cerrar el sistema por completo?", "lorveTo", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                KillProcess("dormevanStopWatch")
                Me.Dispose()
                End
            Else
                If e IsNot Nothing Then e.Cancel = True
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub LoadLargeImage()
        Try
            lvTemas.BeginUpdate()
            ' Large icons are used when Conf_IconThemes is True or when the selected session's
            ' ICONS flag is true; otherwise Tile is used. With no session selected, nothing
            ' changes, and Finally still calls EndUpdate.
            If Conf_IconThemes = False Then GoTo Tile
Regular:
            SetViewThemes(View.LargeIcon)
            GoTo EndLoad
Tile:
            If tvSessions.SelectedNode Is Nothing Then Exit Sub
            Dim theSession As XmlElement = CType(tvSessions.SelectedNode.Tag, XmlElement)
            If IsBooleanTrue(theSession, "ICONS") = True Then GoTo Regular
            SetViewThemes(View.Tile)
EndLoad:
        Catch ex As Exception

        Finally
            lvTemas.EndUpdate()
        End Try
    End Sub

    Private Sub SetViewThemes(ByVal oView As View)
        Try
            ' The view is reassigned only when it differs from the current one. Tile mode also
            ' clears LargeImageList.
            If oView = View.LargeIcon Then
                If Not lvTemas.View = View.LargeIcon Then
                    lvTemas.LargeImageList = ImageList3
                    lvTemas.View = View.LargeIcon
                    lvMedia.Refresh()
                End If
            Else
                If Not lvTemas.View = View.Tile Then
                    lvTemas.LargeImageList = Nothing
                    lvTemas.View = View.Tile
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub mnuNuevo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuNuevo.Click
        Try
            Dim theMant As New Maintenance()
            theMant.WindowState = FormWindowState.Minimized
            theMant.Show()
            ' The maintenance form stays minimized while it creates the program files. Main_Load
            ' then reloads the form, and the first child of the first root node is selected; an
            ' empty tree throws, and the error is ignored.
            theMant.CrearProgramaArchivos()
            Main_Load(Nothing, Nothing)
            tvSessions.SelectedNode = tvSessions.Nodes(0).Nodes(0)
        Catch ex As Exception

        End Try
    End Sub

    Private Sub AbrirOpcionesNuevo()
        Try
            Dim theObj As New Maintenance()
            theObj.Owner = Me
            theObj.Show()
            theObj.NuevoPrograma()
            ' TopMost is set only after NuevoPrograma has run on the owned form.
            theObj.TopMost = True
        Catch ex As Exception

        End Try
    End Sub

    Private Sub lvTemas_DragDrop(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles lvTemas.DragDrop
        If SesionReOrder = False Then Exit Sub
        Try
            Dim targetPoint As Point
            Dim targetIndex As Integer
            Dim i As Integer
            If lvTemas.SelectedItems.Count = 0 Then Exit Sub
            targetPoint = lvTemas.PointToClient(New Point(e.X, e.Y))
            Dim targetItem As ListViewItem = lvTemas.GetItemAt(targetPoint.X, targetPoint.Y)
            If targetItem Is Nothing Then Exit Sub
            targetIndex = targetItem.Index
            ' Snapshots the selection first, because inserting and removing items changes
            ' SelectedItems during the loop.
            Dim draggedItems(0 To lvTemas.SelectedItems.Count) As ListViewItem
            For i = 0 To lvTemas.SelectedItems.Count - 1
                draggedItems(i) = lvTemas.SelectedItems(i)
            Next i
            For i = 0 To lvTemas.SelectedItems.Count - 1
                Dim draggedItem As ListViewItem = draggedItems(i)
                Dim insertIndex As Integer = targetIndex
                ' A drop on a dragged item itself ends the whole move. Example with A,B,C,D:
                ' dropping B (1) on D (3) gives insertIndex 4, so the clone goes after D and
                ' removing B leaves A,C,D,B. Dropping D (3) on B (1) gives 1+0=1, which leaves
                ' A,D,B,C.
                If insertIndex = draggedItem.Index Then
                    Exit Sub
                ElseIf draggedItem.Index < insertIndex Then
                    insertIndex += 1
                Else
                    insertIndex = targetIndex + i
                End If
                ' A clone is inserted so the original can then be removed from its old position.
                Dim insertItem As ListViewItem = DirectCast(draggedItem.Clone(), ListViewItem)
                lvTemas.Items.Insert(insertIndex, insertItem)
                lvTemas.Items.Remove(draggedItem)
            Next i
        Catch ex As Exception

        End Try
    End Sub

    Private Sub lvTemas_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles lvTemas.DragEnter
        If SesionReOrder = False Then Exit Sub
        Try
            Dim itemCount As Integer
            ' Effect stays None unless a format name matches the selected-items collection type
            ' that ItemDrag passes to DoDragDrop.
            For itemCount = 0 To e.Data.GetFormats.Length - 1
                If e.Data.GetFormats()(itemCount).Equals("System.Windows.Forms.ListView+SelectedListViewItemCollection") Then
                    e.Effect = DragDropEffects.Move
                End If
            Next itemCount
        Catch ex As Exception

        End Try
    End Sub

    Private Sub lvTemas_ItemDrag(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemDragEventArgs) Handles lvTemas.ItemDrag
        If SesionReOrder = False Then Exit Sub
        Try
            ' Drags the entire current selection, not only e.Item.
            lvTemas.DoDragDrop(lvTemas.SelectedItems, DragDropEffects.Move)
        Catch ex As Exception

        End Try
    End Sub

    Private Sub TsaFlatFormHeader1_Load(sender As Object, e As EventArgs) Handles TsaFlatFormHeader1.Load

    End Sub

    Private Sub TsaFlatFormHeader1_LostFocus(sender As Object, e As EventArgs) Handles TsaFlatFormHeader1.LostFocus

    End Sub

End Class

' Part of the main window: it sets a list view's icon spacing through a raw Win32 message, moves
' focus to the header, and handles the header's information button and window size changes. The
' information handler shows a splash dialog, then stores its simple-interface choice in
' Conf_SimpleUI and in settings and shows or hides menu items to match. The size handler tracks
' LastWindowState so its state-change work runs once per transition, and ends every resize with
' FixWithPartes.
Imports PVS.MediaPlayer
Imports System.Xml
<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class Main
    Inherits System.Windows.Forms.Form

    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses, such as the one on TsaFlatFormHeader1.Information_Click,
    ''' bind to these controls' events.
    ''' </summary>
    Friend WithEvents TsaFlatFormHeader1 As tsaControls.tsaFlatFormHeader
    Friend WithEvents btPreview As tsaControls.tsaButton
    Friend WithEvents TsaTransparentPanel1 As tsaTransparentPanel
    Friend WithEvents lvMedia As tsaControls.tsaListView
    Friend WithEvents TsaTransparentPanel2 As tsaTransparentPanel
    Friend WithEvents lblLoop As System.Windows.Forms.Label
    Friend WithEvents paVideo As System.Windows.Forms.Panel
    Friend WithEvents picImage As System.Windows.Forms.PictureBox
    Friend WithEvents Panel7 As System.Windows.Forms.Panel
    Friend WithEvents lblMediaName As System.Windows.Forms.Label
    Friend WithEvents paLOuputLevel As System.Windows.Forms.Panel
    Friend WithEvents paROuputLevel As System.Windows.Forms.Panel
    Friend WithEvents tsProgreso As tsaSlider
    Friend WithEvents lblMedia As System.Windows.Forms.Label
    Friend WithEvents mnuBal100I As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuBal50I As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuBalCentrado As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuBal50D As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuBal100D As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuOpciones As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuOpcs As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCrono As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuMant As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuCerrar As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImageList3 As System.Windows.Forms.ImageList
    Friend WithEvents tlpButtons As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents ToolTip2 As System.Windows.Forms.ToolTip
    Friend WithEvents OpenFileDialog2 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents mnuAbrir As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuNuevo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator

    Dim oOriginalSize As Size

    Dim sActualVideo As String
    Dim xmlActualMedia As XmlElement

    Dim bLoaded As Boolean

    Dim _TemaSeleccionado As ListViewItem

    ''' <summary>
    ''' Both distances travel in one lParam: with x = 100 and y = 80 it is 80 * 65536 + 100 =
    ''' 5243000, read back as 100 in the low word and 80 in the high word.
    ''' </summary>
    Public Sub SetSpacing(ByRef lView As tsaControls.tsaListView, x As Short, y As Short)

        ' Spacing is the number of pixels horizontally (low word) and vertically (high word)
        SendMessage(lView.Handle, LVM_SETICONSPACING, 0, y * 65536 + x)
        lView.Refresh()

    End Sub
    Private Declare Function SendMessage Lib "user32" _
   Alias "SendMessage" (ByVal hWnd As IntPtr, _
   ByVal Msg As UInteger, ByVal wParam As IntPtr, _
   ByVal lParam As IntPtr) As IntPtr
    ''' <summary>
    ''' LVM_SETICONSPACING works out to &amp;H1000 + 53 = &amp;H1035.
    ''' </summary>
    Const LVM_FIRST As Integer = &H1000, LVM_SETICONSPACING As Integer = LVM_FIRST + 53

    ''' <summary>
    ''' Selecting the header moves focus off whichever control held it; any exception from Select is
    ''' swallowed, so callers never see a failure.
    ''' </summary>
    Private Sub OcultarFoco()
        Try
            Me.TsaFlatFormHeader1.Select()
        Catch ex As Exception

        End Try
    End Sub

    Dim leftLevel, rightLevel As Integer

    Private Sub TsaFlatFormHeader1_Information_Click(sender As Object, e As System.EventArgs) Handles TsaFlatFormHeader1.Information_Click
        Dim Splash As New SplashScreen
        Splash.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedToolWindow
        Splash.ControlBox = True
        Splash.NoHide = True
        ' ShowDialog blocks, so SimpleUIEnabled is read only after the dialog closes and before
        ' Dispose.
        Splash.ShowDialog()

        Conf_SimpleUI = Splash.SimpleUIEnabled
        Splash.Dispose()
        SetKey("SimpleUI", Conf_SimpleUI)

        ' mnuAbrir, mnuNuevo, mnuOpcs and mnuMant are hidden in simple mode and shown otherwise;
        ' mnuCrono and mnuCerrar are left as they are.
        If Conf_SimpleUI Then
            mnuAbrir.Visible = False
            mnuNuevo.Visible = False

            mnuOpcs.Visible = False
            mnuMant.Visible = False
        Else
            mnuAbrir.Visible = True
            mnuNuevo.Visible = True

            mnuOpcs.Visible = True
            mnuMant.Visible = True
        End If
    End Sub

    Private Sub Main_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SizeChanged
        ' SizeChanged fires on every resize; comparing with LastWindowState limits this block to
        ' real changes of window state.
        If Me.WindowState <> Me.LastWindowState Then
            Me.LastWindowState = Me.WindowState

            If Me.WindowState = FormWindowState.Maximized Then
                btFull.Visible = False
            ElseIf Me.WindowState = FormWindowState.Normal Then
                ' Reached on any change to Normal, from maximized or minimized alike.
                Me.FormBorderStyle = Windows.Forms.FormBorderStyle.Sizable
                btFull.Visible = True
                SplitContainer1.Visible = False
                ' The one-pixel height change forces a new layout while SplitContainer1 is hidden;
                ' it raises SizeChanged again, but because LastWindowState already matches, that
                ' nested call only saves the size and runs FixWithPartes.
                Me.Size = New System.Drawing.Size(Me.Width, Me.Height + 1)

                ' DoEvents handles pending messages, such as that resize and its repaint, before
                ' the header buttons are hidden and the split container is shown again.
                Application.DoEvents()
                TsaFlatFormHeader1.CloseButton = False
                TsaFlatFormHeader1.MinimizeButton = False
                TsaFlatFormHeader1.MaximizeButton = False

                SplitContainer1.Visible = True

                ReleaseMemmory()
                Me.TopMost = False
                bFull = False
            End If


        End If
        ' Width and Height are persisted only when bInit is False, and only for a normal window:
        ' a minimized or maximized size is not the one to open with.
        If bInit = False And Me.WindowState = FormWindowState.Normal Then
            SetKey("MainWidth", Me.Width)
            SetKey("MainHeight", Me.Height)

        End If
        ' Runs after every size change, whatever the window state.
        FixWithPartes()
    End Sub

End Class

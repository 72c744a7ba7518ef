Partial Class Main
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Main))
        Dim TreeNode1 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Mañana")
        Dim TreeNode2 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Tarde")
        Dim TreeNode3 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Viernes", -2, -2, New System.Windows.Forms.TreeNode() {TreeNode1, TreeNode2})
        Dim TreeNode4 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Mañana")
        Dim TreeNode5 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Tarde")
        Dim TreeNode6 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Sábado", -2, -2, New System.Windows.Forms.TreeNode() {TreeNode4, TreeNode5})
        Dim TreeNode7 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Mañana")
        Dim TreeNode8 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Tarde")
        Dim TreeNode9 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Domingo", -2, -2, New System.Windows.Forms.TreeNode() {TreeNode7, TreeNode8})
        Dim TreeNode10 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Asamblea", -2, -2, New System.Windows.Forms.TreeNode() {TreeNode3, TreeNode6, TreeNode9})
        Dim ListViewItem1 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"Tema de la asamblea (Primer día)"}, -1, System.Drawing.Color.Empty, System.Drawing.Color.SlateBlue, Nothing)
        Dim ListViewItem2 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"Reloj de cuenta regresiva"}, -1, System.Drawing.Color.Empty, System.Drawing.SystemColors.Window, Nothing)
        Dim ListViewItem3 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"Video musical"}, -1, System.Drawing.Color.Empty, System.Drawing.Color.SlateBlue, Nothing)
        Dim ListViewItem4 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"Canción 105"}, -1, System.Drawing.Color.Empty, System.Drawing.SystemColors.Window, Nothing)
        Dim ListViewItem5 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"1. Por qué dice la Biblia que el amor nunca falla?"}, -1, System.Drawing.Color.Empty, System.Drawing.Color.SlateBlue, Nothing)
        Dim ListViewItem6 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"2.SD: Las riquezas"}, -1, System.Drawing.Color.Empty, System.Drawing.SystemColors.Window, Nothing)
        Dim ListViewItem7 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Tema", 1)
        Dim ListViewItem8 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Video 1", 0)
        Dim ListViewItem9 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Video 2", 0)
        Dim ListViewItem10 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Video 4", 0)
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.ImageList2 = New System.Windows.Forms.ImageList(Me.components)
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.paROuputLevel = New System.Windows.Forms.Panel()
        Me.paLOuputLevel = New System.Windows.Forms.Panel()
        Me.lblStatus = New System.Windows.Forms.Label()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.mnuMedia = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuMediaPreview = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuVideo = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuVPreview = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSpeed = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSpeed20 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSpeed15 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSpeed12 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSpeed11 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSpeed1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSpeed09 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSpeed08 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSpeed07 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSpeed06 = New System.Windows.Forms.ToolStripMenuItem()
        Me.VolumeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuVol100 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuVol90 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuVol80 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuVol70 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuVol60 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuVol50 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuVol30 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuVol10 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuVol0 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuBalance = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuBal100I = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuBal50I = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuBalCentrado = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuBal50D = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuBal100D = New System.Windows.Forms.ToolStripMenuItem()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.TsaFlatFormHeader1 = New tsaControls.tsaFlatFormHeader()
        Me.btFull = New tsaControls.tsaButton()
        Me.btMenu = New tsaControls.tsaButton()
        Me.mnuOpciones = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuAbrir = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuNuevo = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMant = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuOpcs = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCrono = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuCerrar = New System.Windows.Forms.ToolStripMenuItem()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.SplitContainer2 = New System.Windows.Forms.SplitContainer()
        Me.tvSessions = New System.Windows.Forms.TreeView()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lvTemas = New tsaControls.tsaListViewWithControls()
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.lblSesion = New System.Windows.Forms.Label()
        Me.TsaTransparentPanel1 = New lorveTo.tsaTransparentPanel()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.paVideo = New System.Windows.Forms.Panel()
        Me.picImage = New System.Windows.Forms.PictureBox()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.lblMediaName = New System.Windows.Forms.Label()
        Me.lblLoop = New System.Windows.Forms.Label()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.lblEndTime = New System.Windows.Forms.Label()
        Me.lblStarTime = New System.Windows.Forms.Label()
        Me.btTools = New tsaControls.tsaButton()
        Me.tsProgreso = New lorveTo.tsaSlider()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.lvMedia = New tsaControls.tsaListView()
        Me.TsaTransparentPanel2 = New lorveTo.tsaTransparentPanel()
        Me.tlpButtons = New System.Windows.Forms.TableLayoutPanel()
        Me.btPreview = New tsaControls.tsaButton()
        Me.btStop = New tsaControls.tsaButton()
        Me.btPause = New tsaControls.tsaButton()
        Me.btPlay = New tsaControls.tsaButton()
        Me.lblMedia = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ImageList3 = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolTip2 = New System.Windows.Forms.ToolTip(Me.components)
        Me.OpenFileDialog2 = New System.Windows.Forms.OpenFileDialog()
        Me.Panel1.SuspendLayout()
        Me.mnuMedia.SuspendLayout()
        Me.mnuVideo.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.mnuOpciones.SuspendLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer2.Panel1.SuspendLayout()
        Me.SplitContainer2.Panel2.SuspendLayout()
        Me.SplitContainer2.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.Panel4.SuspendLayout()
        CType(Me.picImage, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel7.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        CType(Me.tsProgreso, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel6.SuspendLayout()
        Me.tlpButtons.SuspendLayout()
        Me.SuspendLayout()
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.ImageList1.Images.SetKeyName(0, "icons8-youtube-50.png")
        Me.ImageList1.Images.SetKeyName(1, "icons8-picture-50 (1).png")
        '
        'ImageList2
        '
        Me.ImageList2.ImageStream = CType(resources.GetObject("ImageList2.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList2.TransparentColor = System.Drawing.Color.Black
        Me.ImageList2.Images.SetKeyName(0, "icons8-stop-100 (2).png")
        Me.ImageList2.Images.SetKeyName(1, "icons8-pause-button-100 (1).png")
        Me.ImageList2.Images.SetKeyName(2, "icons8-play-button-circled-100 (1).png")
        Me.ImageList2.Images.SetKeyName(3, "icons8-preview-pane-100.png")
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.paROuputLevel)
        Me.Panel1.Controls.Add(Me.paLOuputLevel)
        Me.Panel1.Controls.Add(Me.lblStatus)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 595)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1152, 27)
        Me.Panel1.TabIndex = 0
        '
        'paROuputLevel
        '
        Me.paROuputLevel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.paROuputLevel.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.paROuputLevel.Location = New System.Drawing.Point(1056, 6)
        Me.paROuputLevel.Name = "paROuputLevel"
        Me.paROuputLevel.Size = New System.Drawing.Size(80, 13)
        Me.paROuputLevel.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.paROuputLevel, "Right Audio Level")
        '
        'paLOuputLevel
        '
        Me.paLOuputLevel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.paLOuputLevel.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.paLOuputLevel.Location = New System.Drawing.Point(974, 6)
        Me.paLOuputLevel.Name = "paLOuputLevel"
        Me.paLOuputLevel.Size = New System.Drawing.Size(80, 13)
        Me.paLOuputLevel.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.paLOuputLevel, "Left Audio Level")
        '
        'lblStatus
        '
        Me.lblStatus.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblStatus.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblStatus.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblStatus.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblStatus.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lblStatus.Location = New System.Drawing.Point(0, 0)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Padding = New System.Windows.Forms.Padding(10, 0, 0, 0)
        Me.lblStatus.Size = New System.Drawing.Size(1152, 27)
        Me.lblStatus.TabIndex = 0
        Me.lblStatus.Text = "File: CO23_104.mp4. Estado: Reproduciendo. Volumen: 100%. Velocidad: 1.0x Normal." &
    " "
        Me.lblStatus.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Panel3
        '
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel3.Location = New System.Drawing.Point(1139, 0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(13, 595)
        Me.Panel3.TabIndex = 3
        '
        'mnuMedia
        '
        Me.mnuMedia.BackColor = System.Drawing.Color.Silver
        Me.mnuMedia.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuMediaPreview})
        Me.mnuMedia.Name = "mnuMedia"
        Me.mnuMedia.ShowImageMargin = False
        Me.mnuMedia.Size = New System.Drawing.Size(91, 26)
        '
        'mnuMediaPreview
        '
        Me.mnuMediaPreview.Name = "mnuMediaPreview"
        Me.mnuMediaPreview.Size = New System.Drawing.Size(90, 22)
        Me.mnuMediaPreview.Text = "Preview"
        '
        'mnuVideo
        '
        Me.mnuVideo.BackColor = System.Drawing.Color.Silver
        Me.mnuVideo.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuVPreview, Me.mnuSpeed, Me.VolumeToolStripMenuItem, Me.mnuBalance})
        Me.mnuVideo.Name = "mnuVideo"
        Me.mnuVideo.ShowImageMargin = False
        Me.mnuVideo.Size = New System.Drawing.Size(91, 92)
        '
        'mnuVPreview
        '
        Me.mnuVPreview.Name = "mnuVPreview"
        Me.mnuVPreview.Size = New System.Drawing.Size(90, 22)
        Me.mnuVPreview.Text = "Preview"
        '
        'mnuSpeed
        '
        Me.mnuSpeed.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuSpeed20, Me.mnuSpeed15, Me.mnuSpeed12, Me.mnuSpeed11, Me.mnuSpeed1, Me.mnuSpeed09, Me.mnuSpeed08, Me.mnuSpeed07, Me.mnuSpeed06})
        Me.mnuSpeed.Name = "mnuSpeed"
        Me.mnuSpeed.Size = New System.Drawing.Size(90, 22)
        Me.mnuSpeed.Text = "Speed"
        '
        'mnuSpeed20
        '
        Me.mnuSpeed20.Name = "mnuSpeed20"
        Me.mnuSpeed20.Size = New System.Drawing.Size(138, 22)
        Me.mnuSpeed20.Text = "2.0x"
        '
        'mnuSpeed15
        '
        Me.mnuSpeed15.Name = "mnuSpeed15"
        Me.mnuSpeed15.Size = New System.Drawing.Size(138, 22)
        Me.mnuSpeed15.Text = "1.5x"
        '
        'mnuSpeed12
        '
        Me.mnuSpeed12.Name = "mnuSpeed12"
        Me.mnuSpeed12.Size = New System.Drawing.Size(138, 22)
        Me.mnuSpeed12.Text = "1.2x"
        '
        'mnuSpeed11
        '
        Me.mnuSpeed11.Name = "mnuSpeed11"
        Me.mnuSpeed11.Size = New System.Drawing.Size(138, 22)
        Me.mnuSpeed11.Text = "1.1.x"
        '
        'mnuSpeed1
        '
        Me.mnuSpeed1.Name = "mnuSpeed1"
        Me.mnuSpeed1.Size = New System.Drawing.Size(138, 22)
        Me.mnuSpeed1.Text = "1.0x Normal"
        '
        'mnuSpeed09
        '
        Me.mnuSpeed09.Name = "mnuSpeed09"
        Me.mnuSpeed09.Size = New System.Drawing.Size(138, 22)
        Me.mnuSpeed09.Text = "0.9x"
        '
        'mnuSpeed08
        '
        Me.mnuSpeed08.Name = "mnuSpeed08"
        Me.mnuSpeed08.Size = New System.Drawing.Size(138, 22)
        Me.mnuSpeed08.Text = "0.8x"
        '
        'mnuSpeed07
        '
        Me.mnuSpeed07.Name = "mnuSpeed07"
        Me.mnuSpeed07.Size = New System.Drawing.Size(138, 22)
        Me.mnuSpeed07.Text = "0.7x"
        '
        'mnuSpeed06
        '
        Me.mnuSpeed06.Name = "mnuSpeed06"
        Me.mnuSpeed06.Size = New System.Drawing.Size(138, 22)
        Me.mnuSpeed06.Text = "0.6x"
        '
        'VolumeToolStripMenuItem
        '
        Me.VolumeToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuVol100, Me.mnuVol90, Me.mnuVol80, Me.mnuVol70, Me.mnuVol60, Me.mnuVol50, Me.mnuVol30, Me.mnuVol10, Me.mnuVol0})
        Me.VolumeToolStripMenuItem.Name = "VolumeToolStripMenuItem"
        Me.VolumeToolStripMenuItem.Size = New System.Drawing.Size(90, 22)
        Me.VolumeToolStripMenuItem.Text = "Volume"
        '
        'mnuVol100
        '
        Me.mnuVol100.Name = "mnuVol100"
        Me.mnuVol100.Size = New System.Drawing.Size(145, 22)
        Me.mnuVol100.Text = "100% Normal"
        '
        'mnuVol90
        '
        Me.mnuVol90.Name = "mnuVol90"
        Me.mnuVol90.Size = New System.Drawing.Size(145, 22)
        Me.mnuVol90.Text = "90%"
        '
        'mnuVol80
        '
        Me.mnuVol80.Name = "mnuVol80"
        Me.mnuVol80.Size = New System.Drawing.Size(145, 22)
        Me.mnuVol80.Text = "80%"
        '
        'mnuVol70
        '
        Me.mnuVol70.Name = "mnuVol70"
        Me.mnuVol70.Size = New System.Drawing.Size(145, 22)
        Me.mnuVol70.Text = "70%"
        '
        'mnuVol60
        '
        Me.mnuVol60.Name = "mnuVol60"
        Me.mnuVol60.Size = New System.Drawing.Size(145, 22)
        Me.mnuVol60.Text = "60%"
        '
        'mnuVol50
        '
        Me.mnuVol50.Name = "mnuVol50"
        Me.mnuVol50.Size = New System.Drawing.Size(145, 22)
        Me.mnuVol50.Text = "50%"
        '
        'mnuVol30
        '
        Me.mnuVol30.Name = "mnuVol30"
        Me.mnuVol30.Size = New System.Drawing.Size(145, 22)
        Me.mnuVol30.Text = "30%"
        '
        'mnuVol10
        '
        Me.mnuVol10.Name = "mnuVol10"
        Me.mnuVol10.Size = New System.Drawing.Size(145, 22)
        Me.mnuVol10.Text = "10%"
        '
        'mnuVol0
        '
        Me.mnuVol0.Name = "mnuVol0"
        Me.mnuVol0.Size = New System.Drawing.Size(145, 22)
        Me.mnuVol0.Text = "0% Mute"
        '
        'mnuBalance
        '
        Me.mnuBalance.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuBal100I, Me.mnuBal50I, Me.mnuBalCentrado, Me.mnuBal50D, Me.mnuBal100D})
        Me.mnuBalance.Name = "mnuBalance"
        Me.mnuBalance.Size = New System.Drawing.Size(90, 22)
        Me.mnuBalance.Text = "Balance"
        '
        'mnuBal100I
        '
        Me.mnuBal100I.Name = "mnuBal100I"
        Me.mnuBal100I.Size = New System.Drawing.Size(153, 22)
        Me.mnuBal100I.Text = "100% Izquierda"
        '
        'mnuBal50I
        '
        Me.mnuBal50I.Name = "mnuBal50I"
        Me.mnuBal50I.Size = New System.Drawing.Size(153, 22)
        Me.mnuBal50I.Text = "50% Izquierda"
        '
        'mnuBalCentrado
        '
        Me.mnuBalCentrado.Name = "mnuBalCentrado"
        Me.mnuBalCentrado.Size = New System.Drawing.Size(153, 22)
        Me.mnuBalCentrado.Text = "Centrado"
        '
        'mnuBal50D
        '
        Me.mnuBal50D.Name = "mnuBal50D"
        Me.mnuBal50D.Size = New System.Drawing.Size(153, 22)
        Me.mnuBal50D.Text = "50% Derecha"
        '
        'mnuBal100D
        '
        Me.mnuBal100D.Name = "mnuBal100D"
        Me.mnuBal100D.Size = New System.Drawing.Size(153, 22)
        Me.mnuBal100D.Text = "100% Derecha"
        '
        'Panel5
        '
        Me.Panel5.Controls.Add(Me.TsaFlatFormHeader1)
        Me.Panel5.Controls.Add(Me.btFull)
        Me.Panel5.Controls.Add(Me.btMenu)
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel5.Location = New System.Drawing.Point(0, 0)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(1139, 51)
        Me.Panel5.TabIndex = 5
        '
        'TsaFlatFormHeader1
        '
        Me.TsaFlatFormHeader1.BorderColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.TsaFlatFormHeader1.BorderWidth = 1
        Me.TsaFlatFormHeader1.CloseButton = False
        Me.TsaFlatFormHeader1.CloseWithCloseIcon = True
        Me.TsaFlatFormHeader1.Color1 = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.TsaFlatFormHeader1.Color2 = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.TsaFlatFormHeader1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TsaFlatFormHeader1.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.TsaFlatFormHeader1.InfoButton = True
        Me.TsaFlatFormHeader1.Location = New System.Drawing.Point(36, 0)
        Me.TsaFlatFormHeader1.MaximizeButton = False
        Me.TsaFlatFormHeader1.MinimizeButton = False
        Me.TsaFlatFormHeader1.MoveForm = True
        Me.TsaFlatFormHeader1.Name = "TsaFlatFormHeader1"
        Me.TsaFlatFormHeader1.Size = New System.Drawing.Size(1067, 51)
        Me.TsaFlatFormHeader1.TabIndex = 10002
        Me.TsaFlatFormHeader1.TextCloseIcon = "Cerrar"
        Me.TsaFlatFormHeader1.TextInfoIcon = "Información"
        Me.TsaFlatFormHeader1.TextMaximizeIcon = "Maximizar"
        Me.TsaFlatFormHeader1.TextMinimizeIcon = "Minimizar"
        Me.TsaFlatFormHeader1.TitleColor = System.Drawing.Color.White
        Me.TsaFlatFormHeader1.TitleFont = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TsaFlatFormHeader1.TitleText = "lorveTo"
        '
        'btFull
        '
        Me.btFull.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btFull.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btFull.BorderColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btFull.BorderWidth = 0.1!
        Me.btFull.Dock = System.Windows.Forms.DockStyle.Right
        Me.btFull.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btFull.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.btFull.ForeColor = System.Drawing.Color.White
        Me.btFull.HighlightBorder = False
        Me.btFull.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btFull.Location = New System.Drawing.Point(1103, 0)
        Me.btFull.Name = "btFull"
        Me.btFull.Size = New System.Drawing.Size(36, 51)
        Me.btFull.TabIndex = 10001
        Me.btFull.Text = "[  ]"
        Me.ToolTip1.SetToolTip(Me.btFull, "Visualización a Pantalla completa para total concentración" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Este modo o" &
        "culta todo el resto de Windows.")
        Me.btFull.UseVisualStyleBackColor = False
        '
        'btMenu
        '
        Me.btMenu.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btMenu.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btMenu.BorderColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btMenu.BorderWidth = 0.1!
        Me.btMenu.ContextMenuStrip = Me.mnuOpciones
        Me.btMenu.Dock = System.Windows.Forms.DockStyle.Left
        Me.btMenu.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btMenu.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btMenu.ForeColor = System.Drawing.Color.White
        Me.btMenu.HighlightBorder = False
        Me.btMenu.HighlightColor = System.Drawing.Color.SteelBlue
        Me.btMenu.Location = New System.Drawing.Point(0, 0)
        Me.btMenu.Name = "btMenu"
        Me.btMenu.Size = New System.Drawing.Size(36, 51)
        Me.btMenu.TabIndex = 10000
        Me.btMenu.Text = "="
        Me.btMenu.UseVisualStyleBackColor = False
        '
        'mnuOpciones
        '
        Me.mnuOpciones.BackColor = System.Drawing.Color.Silver
        Me.mnuOpciones.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuAbrir, Me.mnuNuevo, Me.mnuMant, Me.ToolStripMenuItem1, Me.mnuOpcs, Me.mnuCrono, Me.ToolStripSeparator1, Me.mnuCerrar})
        Me.mnuOpciones.Name = "mnuOpciones"
        Me.mnuOpciones.ShowImageMargin = False
        Me.mnuOpciones.Size = New System.Drawing.Size(203, 148)
        '
        'mnuAbrir
        '
        Me.mnuAbrir.Name = "mnuAbrir"
        Me.mnuAbrir.Size = New System.Drawing.Size(202, 22)
        Me.mnuAbrir.Text = "Abrir programa"
        Me.mnuAbrir.ToolTipText = "Permite abrir otro programa"
        '
        'mnuNuevo
        '
        Me.mnuNuevo.Name = "mnuNuevo"
        Me.mnuNuevo.Size = New System.Drawing.Size(202, 22)
        Me.mnuNuevo.Text = "Nuevo programa de archivos"
        Me.mnuNuevo.ToolTipText = "Permite generar un programa " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "muy simple basado en archivos"
        '
        'mnuMant
        '
        Me.mnuMant.Name = "mnuMant"
        Me.mnuMant.Size = New System.Drawing.Size(202, 22)
        Me.mnuMant.Text = "Mantenimiento"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(199, 6)
        '
        'mnuOpcs
        '
        Me.mnuOpcs.Name = "mnuOpcs"
        Me.mnuOpcs.Size = New System.Drawing.Size(202, 22)
        Me.mnuOpcs.Text = "Opciones"
        '
        'mnuCrono
        '
        Me.mnuCrono.Name = "mnuCrono"
        Me.mnuCrono.Size = New System.Drawing.Size(202, 22)
        Me.mnuCrono.Text = "Cronómetro"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(199, 6)
        '
        'mnuCerrar
        '
        Me.mnuCerrar.Name = "mnuCerrar"
        Me.mnuCerrar.Size = New System.Drawing.Size(202, 22)
        Me.mnuCerrar.Text = "Cerrar"
        '
        'Panel2
        '
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel2.Location = New System.Drawing.Point(0, 51)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(13, 544)
        Me.Panel2.TabIndex = 6
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(13, 51)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.SplitContainer2)
        Me.SplitContainer1.Panel1.Controls.Add(Me.TsaTransparentPanel1)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.TableLayoutPanel1)
        Me.SplitContainer1.Panel2.Controls.Add(Me.lblMedia)
        Me.SplitContainer1.Size = New System.Drawing.Size(1126, 544)
        Me.SplitContainer1.SplitterDistance = 610
        Me.SplitContainer1.TabIndex = 7
        '
        'SplitContainer2
        '
        Me.SplitContainer2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer2.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer2.Name = "SplitContainer2"
        '
        'SplitContainer2.Panel1
        '
        Me.SplitContainer2.Panel1.Controls.Add(Me.tvSessions)
        Me.SplitContainer2.Panel1.Controls.Add(Me.Label1)
        '
        'SplitContainer2.Panel2
        '
        Me.SplitContainer2.Panel2.Controls.Add(Me.lvTemas)
        Me.SplitContainer2.Panel2.Controls.Add(Me.lblSesion)
        Me.SplitContainer2.Size = New System.Drawing.Size(610, 544)
        Me.SplitContainer2.SplitterDistance = 201
        Me.SplitContainer2.TabIndex = 1
        '
        'tvSessions
        '
        Me.tvSessions.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.tvSessions.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.tvSessions.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tvSessions.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tvSessions.ForeColor = System.Drawing.Color.White
        Me.tvSessions.FullRowSelect = True
        Me.tvSessions.Location = New System.Drawing.Point(0, 28)
        Me.tvSessions.Name = "tvSessions"
        TreeNode1.Checked = True
        TreeNode1.ImageIndex = -2
        TreeNode1.Name = "Node2"
        TreeNode1.Tag = "<Session ID=""VM"" />"
        TreeNode1.Text = "Mañana"
        TreeNode2.ImageIndex = -2
        TreeNode2.Name = "Node3"
        TreeNode2.Tag = "<Session ID=""VT"" />"
        TreeNode2.Text = "Tarde"
        TreeNode3.ImageIndex = -2
        TreeNode3.Name = "Node0"
        TreeNode3.SelectedImageIndex = -2
        TreeNode3.Tag = "<Session ID=""V"" />"
        TreeNode3.Text = "Viernes"
        TreeNode4.ImageIndex = -2
        TreeNode4.Name = "Node5"
        TreeNode4.Tag = "<Session ID=""SM"" />"
        TreeNode4.Text = "Mañana"
        TreeNode5.ImageIndex = -2
        TreeNode5.Name = "Node6"
        TreeNode5.Tag = "<Session ID=""ST"" />"
        TreeNode5.Text = "Tarde"
        TreeNode6.ImageIndex = -2
        TreeNode6.Name = "Node1"
        TreeNode6.SelectedImageIndex = -2
        TreeNode6.Tag = "<Session ID=""S"" />"
        TreeNode6.Text = "Sábado"
        TreeNode7.ImageIndex = -2
        TreeNode7.Name = "Node7"
        TreeNode7.Tag = "<Session ID=""DM"" />"
        TreeNode7.Text = "Mañana"
        TreeNode8.ImageIndex = -2
        TreeNode8.Name = "Node8"
        TreeNode8.Tag = "<Session ID=""DT"" />"
        TreeNode8.Text = "Tarde"
        TreeNode9.ImageIndex = -2
        TreeNode9.Name = "Node4"
        TreeNode9.SelectedImageIndex = -2
        TreeNode9.Tag = "<Session ID=""D"" />"
        TreeNode9.Text = "Domingo"
        TreeNode10.ImageIndex = -2
        TreeNode10.Name = "Node0"
        TreeNode10.SelectedImageIndex = -2
        TreeNode10.Text = "Asamblea"
        Me.tvSessions.Nodes.AddRange(New System.Windows.Forms.TreeNode() {TreeNode10})
        Me.tvSessions.Size = New System.Drawing.Size(201, 516)
        Me.tvSessions.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Gray
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(0, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(201, 28)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "PROGRAMA"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lvTemas
        '
        Me.lvTemas.AllowColumnReorder = True
        Me.lvTemas.AllowDrop = True
        Me.lvTemas.AlterRowColor = System.Drawing.Color.Transparent
        Me.lvTemas.AlterRowColors = False
        Me.lvTemas.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lvTemas.BorderColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lvTemas.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lvTemas.ColorSelected = True
        Me.lvTemas.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1})
        Me.lvTemas.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvTemas.DoubleClickActivation = False
        Me.lvTemas.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lvTemas.ForeColor = System.Drawing.Color.White
        Me.lvTemas.FullRowSelect = True
        Me.lvTemas.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.lvTemas.HideSelection = False
        Me.lvTemas.HighlightColor = System.Drawing.Color.SlateGray
        Me.lvTemas.Items.AddRange(New System.Windows.Forms.ListViewItem() {ListViewItem1, ListViewItem2, ListViewItem3, ListViewItem4, ListViewItem5, ListViewItem6})
        Me.lvTemas.Location = New System.Drawing.Point(0, 28)
        Me.lvTemas.MultiSelect = False
        Me.lvTemas.Name = "lvTemas"
        Me.lvTemas.SelectedColor = System.Drawing.Color.SlateGray
        Me.lvTemas.Size = New System.Drawing.Size(405, 516)
        Me.lvTemas.SortInColumnClick = False
        Me.lvTemas.TabIndex = 2
        Me.lvTemas.TileSize = New System.Drawing.Size(400, 40)
        Me.lvTemas.UseCompatibleStateImageBehavior = False
        Me.lvTemas.View = System.Windows.Forms.View.Tile
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Discurso"
        Me.ColumnHeader1.Width = 300
        '
        'lblSesion
        '
        Me.lblSesion.BackColor = System.Drawing.Color.Gray
        Me.lblSesion.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblSesion.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSesion.ForeColor = System.Drawing.Color.White
        Me.lblSesion.Location = New System.Drawing.Point(0, 0)
        Me.lblSesion.Name = "lblSesion"
        Me.lblSesion.Size = New System.Drawing.Size(405, 28)
        Me.lblSesion.TabIndex = 1
        Me.lblSesion.Text = "VIERNES - MAÑANA: PROGRAMA"
        Me.lblSesion.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TsaTransparentPanel1
        '
        Me.TsaTransparentPanel1.Cursor = System.Windows.Forms.Cursors.No
        Me.TsaTransparentPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TsaTransparentPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TsaTransparentPanel1.Name = "TsaTransparentPanel1"
        Me.TsaTransparentPanel1.Size = New System.Drawing.Size(610, 544)
        Me.TsaTransparentPanel1.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.TsaTransparentPanel1, "Atención:" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "No se puede cambiar de tema o vide" &
        "o mientras " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "se está reproduciendo uno." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Si necesita hacer un c" &
        "ambio, detenga " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "el video actual primero." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10))
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.Panel4, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel6, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.tlpButtons, 0, 2)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 28)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 3
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 70.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(512, 516)
        Me.TableLayoutPanel1.TabIndex = 0
        Me.TableLayoutPanel1.Visible = False
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.paVideo)
        Me.Panel4.Controls.Add(Me.picImage)
        Me.Panel4.Controls.Add(Me.Panel7)
        Me.Panel4.Controls.Add(Me.TableLayoutPanel2)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel4.Location = New System.Drawing.Point(3, 73)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(506, 360)
        Me.Panel4.TabIndex = 3
        '
        'paVideo
        '
        Me.paVideo.BackColor = System.Drawing.Color.Black
        Me.paVideo.ContextMenuStrip = Me.mnuVideo
        Me.paVideo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.paVideo.Location = New System.Drawing.Point(0, 20)
        Me.paVideo.Name = "paVideo"
        Me.paVideo.Size = New System.Drawing.Size(506, 311)
        Me.paVideo.TabIndex = 5
        '
        'picImage
        '
        Me.picImage.BackColor = System.Drawing.Color.Black
        Me.picImage.Dock = System.Windows.Forms.DockStyle.Fill
        Me.picImage.Location = New System.Drawing.Point(0, 20)
        Me.picImage.Name = "picImage"
        Me.picImage.Size = New System.Drawing.Size(506, 311)
        Me.picImage.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.picImage.TabIndex = 6
        Me.picImage.TabStop = False
        Me.picImage.Visible = False
        '
        'Panel7
        '
        Me.Panel7.Controls.Add(Me.lblMediaName)
        Me.Panel7.Controls.Add(Me.lblLoop)
        Me.Panel7.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel7.Location = New System.Drawing.Point(0, 0)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(506, 20)
        Me.Panel7.TabIndex = 5
        '
        'lblMediaName
        '
        Me.lblMediaName.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblMediaName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMediaName.ForeColor = System.Drawing.Color.White
        Me.lblMediaName.Location = New System.Drawing.Point(0, 0)
        Me.lblMediaName.Name = "lblMediaName"
        Me.lblMediaName.Size = New System.Drawing.Size(479, 20)
        Me.lblMediaName.TabIndex = 1
        Me.lblMediaName.Text = "CO23_014.mp4"
        '
        'lblLoop
        '
        Me.lblLoop.AutoSize = True
        Me.lblLoop.BackColor = System.Drawing.Color.Transparent
        Me.lblLoop.Dock = System.Windows.Forms.DockStyle.Right
        Me.lblLoop.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblLoop.Font = New System.Drawing.Font("Arial Narrow", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLoop.ForeColor = System.Drawing.Color.White
        Me.lblLoop.Location = New System.Drawing.Point(479, 0)
        Me.lblLoop.Name = "lblLoop"
        Me.lblLoop.Size = New System.Drawing.Size(27, 25)
        Me.lblLoop.TabIndex = 0
        Me.lblLoop.Text = "∞"
        Me.lblLoop.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip1.SetToolTip(Me.lblLoop, "Este video se reproducirá indefinidamente." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Es decir, se reinicia una vez se" &
        " completa.")
        Me.lblLoop.Visible = False
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 4
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 110.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 110.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 0.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.lblEndTime, 2, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.lblStarTime, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.btTools, 3, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.tsProgreso, 1, 0)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(0, 331)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(506, 29)
        Me.TableLayoutPanel2.TabIndex = 2
        '
        'lblEndTime
        '
        Me.lblEndTime.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblEndTime.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEndTime.ForeColor = System.Drawing.Color.White
        Me.lblEndTime.Location = New System.Drawing.Point(399, 0)
        Me.lblEndTime.Name = "lblEndTime"
        Me.lblEndTime.Size = New System.Drawing.Size(104, 29)
        Me.lblEndTime.TabIndex = 2
        Me.lblEndTime.Text = "00:00:00"
        Me.lblEndTime.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblStarTime
        '
        Me.lblStarTime.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblStarTime.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStarTime.ForeColor = System.Drawing.Color.White
        Me.lblStarTime.Location = New System.Drawing.Point(3, 0)
        Me.lblStarTime.Name = "lblStarTime"
        Me.lblStarTime.Size = New System.Drawing.Size(104, 29)
        Me.lblStarTime.TabIndex = 0
        Me.lblStarTime.Text = "00:00:00"
        Me.lblStarTime.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btTools
        '
        Me.btTools.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btTools.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btTools.BorderColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btTools.BorderWidth = 0.1!
        Me.btTools.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btTools.ForeColor = System.Drawing.Color.White
        Me.btTools.HighlightColor = System.Drawing.Color.SteelBlue
        Me.btTools.Location = New System.Drawing.Point(509, 3)
        Me.btTools.Name = "btTools"
        Me.btTools.Size = New System.Drawing.Size(1, 23)
        Me.btTools.TabIndex = 6
        Me.btTools.Text = "..."
        Me.btTools.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btTools.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btTools.UseVisualStyleBackColor = False
        '
        'tsProgreso
        '
        Me.tsProgreso.AutoSize = False
        Me.tsProgreso.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.tsProgreso.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tsProgreso.Location = New System.Drawing.Point(113, 3)
        Me.tsProgreso.Name = "tsProgreso"
        Me.tsProgreso.Size = New System.Drawing.Size(280, 23)
        Me.tsProgreso.TabIndex = 7
        '
        'Panel6
        '
        Me.Panel6.Controls.Add(Me.lvMedia)
        Me.Panel6.Controls.Add(Me.TsaTransparentPanel2)
        Me.Panel6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel6.Location = New System.Drawing.Point(0, 0)
        Me.Panel6.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(512, 70)
        Me.Panel6.TabIndex = 4
        '
        'lvMedia
        '
        Me.lvMedia.Activation = System.Windows.Forms.ItemActivation.OneClick
        Me.lvMedia.AlterRowColor = System.Drawing.Color.Silver
        Me.lvMedia.AlterRowColors = False
        Me.lvMedia.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lvMedia.BorderColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lvMedia.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lvMedia.ColorSelected = True
        Me.lvMedia.ContextMenuStrip = Me.mnuMedia
        Me.lvMedia.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvMedia.ForeColor = System.Drawing.Color.White
        Me.lvMedia.HideSelection = False
        ListViewItem7.Tag = "<VIDEO ID=""005A"" TEMA=""Tema"" INICIO=""00:00"" VIDEO=""C:\Users\Administrador\Downloads" &
    "\Capture.PNG"" />"
        ListViewItem7.ToolTipText = "Tema del discurso"
        ListViewItem8.Tag = "<VIDEO ID=""005A"" TEMA=""Video 1"" INICIO=""00:00"" VIDEO=""C:\Videos\Series\Star Wars Andor\S" &
    "tar Wars - Andor S01E01.mp4"" />"
        ListViewItem8.ToolTipText = "Visualizar el video 1 del discurso"
        ListViewItem9.Tag = "<VIDEO ID=""005A"" TEMA=""Video 2"" INICIO=""00:00"" VIDEO=""C:\Videos\Series\Star Wars Andor\S" &
    "tar Wars - Andor S01E01.mp4"" />"
        ListViewItem10.Tag = "<VIDEO ID=""005A"" TEMA=""Video 3"" INICIO=""00:00"" VIDEO=""C:\Videos\Series\Star Wars Andor\S" &
    "tar Wars - Andor S01E01.mp4"" />"
        Me.lvMedia.Items.AddRange(New System.Windows.Forms.ListViewItem() {ListViewItem7, ListViewItem8, ListViewItem9, ListViewItem10})
        Me.lvMedia.LargeImageList = Me.ImageList1
        Me.lvMedia.Location = New System.Drawing.Point(0, 0)
        Me.lvMedia.MultiSelect = False
        Me.lvMedia.Name = "lvMedia"
        Me.lvMedia.SelectedColor = System.Drawing.Color.SteelBlue
        Me.lvMedia.ShowItemToolTips = True
        Me.lvMedia.Size = New System.Drawing.Size(512, 70)
        Me.lvMedia.SmallImageList = Me.ImageList1
        Me.lvMedia.SortInColumnClick = True
        Me.lvMedia.TabIndex = 3
        Me.lvMedia.TileSize = New System.Drawing.Size(30, 30)
        Me.lvMedia.UseCompatibleStateImageBehavior = False
        '
        'TsaTransparentPanel2
        '
        Me.TsaTransparentPanel2.Cursor = System.Windows.Forms.Cursors.No
        Me.TsaTransparentPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TsaTransparentPanel2.Location = New System.Drawing.Point(0, 0)
        Me.TsaTransparentPanel2.Name = "TsaTransparentPanel2"
        Me.TsaTransparentPanel2.Size = New System.Drawing.Size(512, 70)
        Me.TsaTransparentPanel2.TabIndex = 7
        Me.ToolTip1.SetToolTip(Me.TsaTransparentPanel2, "Atención:" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "No se puede cambiar de tema o vide" &
        "o mientras " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "se está reproduciendo uno." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Si necesita hacer un c" &
        "ambio, detenga " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "el video actual primero." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10))
        '
        'tlpButtons
        '
        Me.tlpButtons.ColumnCount = 4
        Me.tlpButtons.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tlpButtons.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tlpButtons.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tlpButtons.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tlpButtons.Controls.Add(Me.btPreview, 3, 0)
        Me.tlpButtons.Controls.Add(Me.btStop, 2, 0)
        Me.tlpButtons.Controls.Add(Me.btPause, 1, 0)
        Me.tlpButtons.Controls.Add(Me.btPlay, 0, 0)
        Me.tlpButtons.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpButtons.Location = New System.Drawing.Point(3, 439)
        Me.tlpButtons.Name = "tlpButtons"
        Me.tlpButtons.RowCount = 1
        Me.tlpButtons.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpButtons.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 74.0!))
        Me.tlpButtons.Size = New System.Drawing.Size(506, 74)
        Me.tlpButtons.TabIndex = 5
        '
        'btPreview
        '
        Me.btPreview.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btPreview.BackgroundImage = My.Resources.Resources.icons8_preview_pane_100
        Me.btPreview.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.btPreview.BorderColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btPreview.BorderWidth = 0.1!
        Me.btPreview.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btPreview.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btPreview.ForeColor = System.Drawing.Color.White
        Me.btPreview.HighlightColor = System.Drawing.Color.SteelBlue
        Me.btPreview.Location = New System.Drawing.Point(381, 3)
        Me.btPreview.Name = "btPreview"
        Me.btPreview.Size = New System.Drawing.Size(122, 68)
        Me.btPreview.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.btPreview, "Vista Previa" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Permite ver una vista previa del archivo cargado" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(con reproducció" &
        "n, si es un video).")
        Me.btPreview.UseVisualStyleBackColor = False
        '
        'btStop
        '
        Me.btStop.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btStop.BackgroundImage = My.Resources.Resources.icons8_stop_100__1_
        Me.btStop.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.btStop.BorderColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btStop.BorderWidth = 0.1!
        Me.btStop.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btStop.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btStop.ForeColor = System.Drawing.Color.White
        Me.btStop.HighlightColor = System.Drawing.Color.SteelBlue
        Me.btStop.Location = New System.Drawing.Point(255, 3)
        Me.btStop.Name = "btStop"
        Me.btStop.Size = New System.Drawing.Size(120, 68)
        Me.btStop.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.btStop, "Detener" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Si se está reproduciendo un video, se preguntará " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "si se quiere det" &
        "ener." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Si está pausado, se detendrá, es decir, se quitará " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "del control.")
        Me.btStop.UseVisualStyleBackColor = False
        '
        'btPause
        '
        Me.btPause.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btPause.BackgroundImage = My.Resources.Resources.icons8_pause_button_100
        Me.btPause.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.btPause.BorderColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btPause.BorderWidth = 0.1!
        Me.btPause.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btPause.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btPause.ForeColor = System.Drawing.Color.White
        Me.btPause.HighlightColor = System.Drawing.Color.SteelBlue
        Me.btPause.Location = New System.Drawing.Point(129, 3)
        Me.btPause.Name = "btPause"
        Me.btPause.Size = New System.Drawing.Size(120, 68)
        Me.btPause.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.btPause, "Pausar" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Si se está reproduciendo un video, se pausará." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Si el video está pau" &
        "sado, se reanudará.")
        Me.btPause.UseVisualStyleBackColor = False
        '
        'btPlay
        '
        Me.btPlay.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btPlay.BackgroundImage = My.Resources.Resources.icons8_play_button_circled_100
        Me.btPlay.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.btPlay.BorderColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btPlay.BorderWidth = 0.1!
        Me.btPlay.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btPlay.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btPlay.ForeColor = System.Drawing.Color.White
        Me.btPlay.HighlightColor = System.Drawing.Color.SteelBlue
        Me.btPlay.Location = New System.Drawing.Point(3, 3)
        Me.btPlay.Name = "btPlay"
        Me.btPlay.Size = New System.Drawing.Size(120, 68)
        Me.btPlay.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.btPlay, "Reproducir y Proyectar" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Si se ha cargado un video, se reproducirá." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Si se está repr" &
        "oduciendo, no hará nada.")
        Me.btPlay.UseVisualStyleBackColor = False
        '
        'lblMedia
        '
        Me.lblMedia.BackColor = System.Drawing.Color.Gray
        Me.lblMedia.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblMedia.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMedia.ForeColor = System.Drawing.Color.White
        Me.lblMedia.Location = New System.Drawing.Point(0, 0)
        Me.lblMedia.Name = "lblMedia"
        Me.lblMedia.Size = New System.Drawing.Size(512, 28)
        Me.lblMedia.TabIndex = 7
        Me.lblMedia.Text = "CONTROLES"
        Me.lblMedia.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblMedia, resources.GetString("lblMedia.ToolTip"))
        '
        'ToolTip1
        '
        Me.ToolTip1.AutoPopDelay = 7000
        Me.ToolTip1.BackColor = System.Drawing.Color.Black
        Me.ToolTip1.ForeColor = System.Drawing.Color.White
        Me.ToolTip1.InitialDelay = 500
        Me.ToolTip1.ReshowDelay = 100
        Me.ToolTip1.ToolTipIcon = System.Windows.Forms.ToolTipIcon.Info
        Me.ToolTip1.ToolTipTitle = "Instrucciones"
        '
        'ImageList3
        '
        Me.ImageList3.ImageStream = CType(resources.GetObject("ImageList3.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList3.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList3.Images.SetKeyName(0, "icons8-play-button-circled-100 (1).png")
        '
        'ToolTip2
        '
        Me.ToolTip2.AutoPopDelay = 7000
        Me.ToolTip2.BackColor = System.Drawing.Color.Black
        Me.ToolTip2.ForeColor = System.Drawing.Color.White
        Me.ToolTip2.InitialDelay = 500
        Me.ToolTip2.ReshowDelay = 100
        Me.ToolTip2.ToolTipTitle = "Datos"
        '
        'OpenFileDialog2
        '
        Me.OpenFileDialog2.FileName = "OpenFileDialog2"
        Me.OpenFileDialog2.Filter = "(Programas)|*.xml"
        Me.OpenFileDialog2.Title = "Seleccione el programa"
        '
        'Main
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(1152, 622)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel5)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Main"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "lorveTo"
        Me.Panel1.ResumeLayout(False)
        Me.mnuMedia.ResumeLayout(False)
        Me.mnuVideo.ResumeLayout(False)
        Me.Panel5.ResumeLayout(False)
        Me.mnuOpciones.ResumeLayout(False)
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.SplitContainer2.Panel1.ResumeLayout(False)
        Me.SplitContainer2.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer2.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        CType(Me.picImage, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel7.ResumeLayout(False)
        Me.Panel7.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        CType(Me.tsProgreso, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel6.ResumeLayout(False)
        Me.tlpButtons.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Preview
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Preview))
        Me.paVideo = New System.Windows.Forms.Panel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.tsVolume = New lorveTo.tsaSlider()
        Me.tsVideo = New lorveTo.tsaSlider()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblCurrentTime = New System.Windows.Forms.Label()
        Me.lnkPlay = New System.Windows.Forms.LinkLabel()
        Me.DormevanPicResizer1 = New tsaControls.tsaPicResizer()
        Me.DormevanFlatFormHeader1 = New tsaControls.tsaFlatFormHeader()
        Me.picImage = New System.Windows.Forms.PictureBox()
        Me.Panel1.SuspendLayout()
        CType(Me.tsVolume, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tsVideo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picImage, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'paVideo
        '
        Me.paVideo.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.paVideo.BackColor = System.Drawing.Color.Black
        Me.paVideo.Cursor = System.Windows.Forms.Cursors.Hand
        Me.paVideo.Location = New System.Drawing.Point(5, 31)
        Me.paVideo.Margin = New System.Windows.Forms.Padding(2)
        Me.paVideo.Name = "paVideo"
        Me.paVideo.Size = New System.Drawing.Size(787, 468)
        Me.paVideo.TabIndex = 28
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Black
        Me.Panel1.Controls.Add(Me.tsVolume)
        Me.Panel1.Controls.Add(Me.tsVideo)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.lblCurrentTime)
        Me.Panel1.Controls.Add(Me.lnkPlay)
        Me.Panel1.Controls.Add(Me.DormevanPicResizer1)
        Me.Panel1.Controls.Add(Me.paVideo)
        Me.Panel1.Controls.Add(Me.DormevanFlatFormHeader1)
        Me.Panel1.Controls.Add(Me.picImage)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(796, 544)
        Me.Panel1.TabIndex = 69
        '
        'tsVolume
        '
        Me.tsVolume.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tsVolume.AutoSize = False
        Me.tsVolume.Location = New System.Drawing.Point(319, 519)
        Me.tsVolume.Name = "tsVolume"
        Me.tsVolume.Size = New System.Drawing.Size(242, 17)
        Me.tsVolume.TabIndex = 75
        '
        'tsVideo
        '
        Me.tsVideo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tsVideo.AutoSize = False
        Me.tsVideo.Location = New System.Drawing.Point(1, 500)
        Me.tsVideo.Name = "tsVideo"
        Me.tsVideo.Size = New System.Drawing.Size(793, 14)
        Me.tsVideo.TabIndex = 74
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Black
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(261, 521)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(52, 13)
        Me.Label1.TabIndex = 73
        Me.Label1.Text = "VOLUME"
        '
        'lblCurrentTime
        '
        Me.lblCurrentTime.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblCurrentTime.BackColor = System.Drawing.Color.Black
        Me.lblCurrentTime.Font = New System.Drawing.Font("Consolas", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCurrentTime.ForeColor = System.Drawing.Color.White
        Me.lblCurrentTime.Location = New System.Drawing.Point(568, 515)
        Me.lblCurrentTime.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblCurrentTime.Name = "lblCurrentTime"
        Me.lblCurrentTime.Size = New System.Drawing.Size(200, 25)
        Me.lblCurrentTime.TabIndex = 72
        Me.lblCurrentTime.Text = "00:00:00"
        Me.lblCurrentTime.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lnkPlay
        '
        Me.lnkPlay.ActiveLinkColor = System.Drawing.Color.White
        Me.lnkPlay.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lnkPlay.AutoSize = True
        Me.lnkPlay.BackColor = System.Drawing.Color.Black
        Me.lnkPlay.DisabledLinkColor = System.Drawing.Color.White
        Me.lnkPlay.ForeColor = System.Drawing.Color.White
        Me.lnkPlay.LinkColor = System.Drawing.Color.White
        Me.lnkPlay.Location = New System.Drawing.Point(12, 521)
        Me.lnkPlay.Name = "lnkPlay"
        Me.lnkPlay.Size = New System.Drawing.Size(43, 13)
        Me.lnkPlay.TabIndex = 71
        Me.lnkPlay.TabStop = True
        Me.lnkPlay.Text = "PAUSE"
        '
        'DormevanPicResizer1
        '
        Me.DormevanPicResizer1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DormevanPicResizer1.BackColor = System.Drawing.Color.Black
        Me.DormevanPicResizer1.Location = New System.Drawing.Point(776, 526)
        Me.DormevanPicResizer1.Margin = New System.Windows.Forms.Padding(4)
        Me.DormevanPicResizer1.Name = "DormevanPicResizer1"
        Me.DormevanPicResizer1.Size = New System.Drawing.Size(16, 14)
        Me.DormevanPicResizer1.TabIndex = 70
        '
        'DormevanFlatFormHeader1
        '
        Me.DormevanFlatFormHeader1.BorderColor = System.Drawing.Color.Black
        Me.DormevanFlatFormHeader1.BorderWidth = 1
        Me.DormevanFlatFormHeader1.CloseButton = True
        Me.DormevanFlatFormHeader1.CloseWithCloseIcon = True
        Me.DormevanFlatFormHeader1.Color1 = System.Drawing.Color.Black
        Me.DormevanFlatFormHeader1.Color2 = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.DormevanFlatFormHeader1.Dock = System.Windows.Forms.DockStyle.Top
        Me.DormevanFlatFormHeader1.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.DormevanFlatFormHeader1.InfoButton = False
        Me.DormevanFlatFormHeader1.Location = New System.Drawing.Point(0, 0)
        Me.DormevanFlatFormHeader1.Margin = New System.Windows.Forms.Padding(4)
        Me.DormevanFlatFormHeader1.MaximizeButton = True
        Me.DormevanFlatFormHeader1.MinimizeButton = True
        Me.DormevanFlatFormHeader1.MoveForm = True
        Me.DormevanFlatFormHeader1.Name = "DormevanFlatFormHeader1"
        Me.DormevanFlatFormHeader1.Size = New System.Drawing.Size(796, 24)
        Me.DormevanFlatFormHeader1.TabIndex = 42
        Me.DormevanFlatFormHeader1.TextCloseIcon = "Cerrar"
        Me.DormevanFlatFormHeader1.TextInfoIcon = "Información"
        Me.DormevanFlatFormHeader1.TextMaximizeIcon = "Maximizar"
        Me.DormevanFlatFormHeader1.TextMinimizeIcon = "Minimizar"
        Me.DormevanFlatFormHeader1.TitleColor = System.Drawing.Color.White
        Me.DormevanFlatFormHeader1.TitleFont = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DormevanFlatFormHeader1.TitleText = "Video Preview"
        '
        'picImage
        '
        Me.picImage.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.picImage.BackColor = System.Drawing.Color.Black
        Me.picImage.ImageLocation = ""
        Me.picImage.Location = New System.Drawing.Point(5, 31)
        Me.picImage.Name = "picImage"
        Me.picImage.Size = New System.Drawing.Size(787, 468)
        Me.picImage.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.picImage.TabIndex = 0
        Me.picImage.TabStop = False
        Me.picImage.Visible = False
        '
        'Preview
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Black
        Me.ClientSize = New System.Drawing.Size(796, 544)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Preview"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Preview"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.tsVolume, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tsVideo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picImage, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Public WithEvents paVideo As System.Windows.Forms.Panel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents DormevanFlatFormHeader1 As tsaControls.tsaFlatFormHeader
    Friend WithEvents DormevanPicResizer1 As tsaControls.tsaPicResizer
    Friend WithEvents lnkPlay As System.Windows.Forms.LinkLabel
    Friend WithEvents lblCurrentTime As System.Windows.Forms.Label
    Friend WithEvents picImage As System.Windows.Forms.PictureBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents tsVideo As lorveTo.tsaSlider
    Friend WithEvents tsVolume As lorveTo.tsaSlider
End Class

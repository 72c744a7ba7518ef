<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Maintenance
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.TsaFlatFormHeader1 = New tsaControls.tsaFlatFormHeader()
        Me.txtXML = New System.Windows.Forms.TextBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.btGuardar = New tsaControls.tsaButton()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TsaFlatFormHeader1
        '
        Me.TsaFlatFormHeader1.BorderColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.TsaFlatFormHeader1.BorderWidth = 1
        Me.TsaFlatFormHeader1.CloseButton = True
        Me.TsaFlatFormHeader1.CloseWithCloseIcon = True
        Me.TsaFlatFormHeader1.Color1 = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.TsaFlatFormHeader1.Color2 = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.TsaFlatFormHeader1.Dock = System.Windows.Forms.DockStyle.Top
        Me.TsaFlatFormHeader1.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.TsaFlatFormHeader1.InfoButton = False
        Me.TsaFlatFormHeader1.MaximizeButton = False
        Me.TsaFlatFormHeader1.MinimizeButton = False
        Me.TsaFlatFormHeader1.MoveForm = True
        Me.TsaFlatFormHeader1.Name = "TsaFlatFormHeader1"
        Me.TsaFlatFormHeader1.Size = New System.Drawing.Size(640, 49)
        Me.TsaFlatFormHeader1.TextCloseIcon = "Cerrar"
        Me.TsaFlatFormHeader1.TitleColor = System.Drawing.Color.White
        Me.TsaFlatFormHeader1.TitleFont = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.TsaFlatFormHeader1.TitleText = "Mantenimiento del programa"
        '
        'txtXML
        '
        Me.txtXML.BackColor = System.Drawing.Color.Black
        Me.txtXML.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtXML.Font = New System.Drawing.Font("Courier New", 9.75!)
        Me.txtXML.ForeColor = System.Drawing.Color.White
        Me.txtXML.Multiline = True
        Me.txtXML.Name = "txtXML"
        Me.txtXML.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtXML.WordWrap = False
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.btGuardar)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(640, 44)
        '
        'btGuardar
        '
        Me.btGuardar.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btGuardar.BackColor = System.Drawing.Color.Black
        Me.btGuardar.BorderColor = System.Drawing.Color.Gray
        Me.btGuardar.BorderWidth = 1
        Me.btGuardar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btGuardar.ForeColor = System.Drawing.Color.White
        Me.btGuardar.HighlightColor = System.Drawing.Color.SlateBlue
        Me.btGuardar.Location = New System.Drawing.Point(530, 8)
        Me.btGuardar.Name = "btGuardar"
        Me.btGuardar.Size = New System.Drawing.Size(100, 28)
        Me.btGuardar.Text = "Guardar"
        '
        'Maintenance
        '
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(640, 480)
        Me.Controls.Add(Me.txtXML)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.TsaFlatFormHeader1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "Maintenance"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Mantenimiento"
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents TsaFlatFormHeader1 As tsaControls.tsaFlatFormHeader
    Friend WithEvents txtXML As System.Windows.Forms.TextBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents btGuardar As tsaControls.tsaButton
End Class

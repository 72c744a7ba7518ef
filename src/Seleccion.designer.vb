<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Seleccion
    Inherits System.Windows.Forms.Form

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.Container = Nothing

    Public WithEvents InfoPanel1 As tsaControls.tsaInfoPanel
    Friend WithEvents ListBox1 As System.Windows.Forms.ListBox
    Friend WithEvents lblPregunta As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Seleccion))
        Me.lblPregunta = New System.Windows.Forms.Label
        Me.InfoPanel1 = New tsaControls.tsaInfoPanel
        Me.ListBox1 = New System.Windows.Forms.ListBox
        Me.SuspendLayout()
        '
        'lblPregunta
        '
        Me.lblPregunta.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblPregunta.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPregunta.ForeColor = System.Drawing.Color.White
        Me.lblPregunta.Location = New System.Drawing.Point(40, 8)
        Me.lblPregunta.Name = "lblPregunta"
        Me.lblPregunta.Size = New System.Drawing.Size(462, 50)
        Me.lblPregunta.TabIndex = 5
        Me.lblPregunta.Text = "Seleccione la opción que necesite o cierre la ventana"
        '
        'InfoPanel1
        '
        Me.InfoPanel1.BorderColor = System.Drawing.Color.Transparent
        Me.InfoPanel1.BorderWidth = 2
        Me.InfoPanel1.Color1 = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.InfoPanel1.Color2 = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.InfoPanel1.Dock = System.Windows.Forms.DockStyle.Left
        Me.InfoPanel1.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Horizontal
        Me.InfoPanel1.IconForm = False
        Me.InfoPanel1.IconVisible = False
        Me.InfoPanel1.Image = Nothing
        Me.InfoPanel1.InfoColor = System.Drawing.Color.White
        Me.InfoPanel1.InfoFont = New System.Drawing.Font("Microsoft Sans Serif", 13.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.InfoPanel1.InfoText = "lorveTo"
        Me.InfoPanel1.Location = New System.Drawing.Point(0, 0)
        Me.InfoPanel1.Name = "InfoPanel1"
        Me.InfoPanel1.Size = New System.Drawing.Size(40, 329)
        Me.InfoPanel1.TabIndex = 71
        '
        'ListBox1
        '
        Me.ListBox1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListBox1.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.ListBox1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.ListBox1.ForeColor = System.Drawing.Color.White
        Me.ListBox1.FormattingEnabled = True
        Me.ListBox1.Location = New System.Drawing.Point(43, 55)
        Me.ListBox1.Name = "ListBox1"
        Me.ListBox1.Size = New System.Drawing.Size(459, 247)
        Me.ListBox1.TabIndex = 72
        '
        'Seleccion
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(510, 329)
        Me.Controls.Add(Me.ListBox1)
        Me.Controls.Add(Me.InfoPanel1)
        Me.Controls.Add(Me.lblPregunta)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Seleccion"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.TopMost = True
        Me.ResumeLayout(False)

    End Sub

End Class

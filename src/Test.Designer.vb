<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Test
    Inherits System.Windows.Forms.Form

    'Formulario reemplaza a Dispose para limpiar la lista de componentes.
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
        Me.txtInicio = New System.Windows.Forms.MaskedTextBox()
        Me.lblInicio = New System.Windows.Forms.Label()
        Me.btAplicar = New tsaControls.tsaButton()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtFormat = New System.Windows.Forms.TextBox()
        Me.SuspendLayout()
        '
        'txtInicio
        '
        Me.txtInicio.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtInicio.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txtInicio.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtInicio.ForeColor = System.Drawing.Color.White
        Me.txtInicio.Location = New System.Drawing.Point(76, 28)
        Me.txtInicio.Mask = "00:00:00"
        Me.txtInicio.Name = "txtInicio"
        Me.txtInicio.Size = New System.Drawing.Size(145, 20)
        Me.txtInicio.TabIndex = 21
        Me.txtInicio.Text = "000000"
        Me.txtInicio.ValidatingType = GetType(Date)
        '
        'lblInicio
        '
        Me.lblInicio.AutoSize = True
        Me.lblInicio.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.lblInicio.ForeColor = System.Drawing.Color.White
        Me.lblInicio.Location = New System.Drawing.Point(21, 28)
        Me.lblInicio.Name = "lblInicio"
        Me.lblInicio.Size = New System.Drawing.Size(39, 15)
        Me.lblInicio.TabIndex = 20
        Me.lblInicio.Text = "Inicio:"
        '
        'btAplicar
        '
        Me.btAplicar.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btAplicar.BorderColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btAplicar.BorderWidth = 0.5!
        Me.btAplicar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btAplicar.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btAplicar.ForeColor = System.Drawing.Color.White
        Me.btAplicar.HighlightColor = System.Drawing.Color.RoyalBlue
        Me.btAplicar.Location = New System.Drawing.Point(139, 112)
        Me.btAplicar.Name = "btAplicar"
        Me.btAplicar.Size = New System.Drawing.Size(82, 25)
        Me.btAplicar.TabIndex = 22
        Me.btAplicar.Text = "Probar"
        Me.btAplicar.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(21, 57)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(46, 15)
        Me.Label1.TabIndex = 23
        Me.Label1.Text = "Format"
        '
        'txtFormat
        '
        Me.txtFormat.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtFormat.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txtFormat.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtFormat.ForeColor = System.Drawing.Color.White
        Me.txtFormat.Location = New System.Drawing.Point(76, 57)
        Me.txtFormat.Name = "txtFormat"
        Me.txtFormat.Size = New System.Drawing.Size(145, 20)
        Me.txtFormat.TabIndex = 24
        '
        'Test
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(242, 149)
        Me.Controls.Add(Me.txtFormat)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.btAplicar)
        Me.Controls.Add(Me.txtInicio)
        Me.Controls.Add(Me.lblInicio)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "Test"
        Me.Text = "Test"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtInicio As MaskedTextBox
    Friend WithEvents lblInicio As Label
    Friend WithEvents btAplicar As tsaControls.tsaButton
    Friend WithEvents Label1 As Label
    Friend WithEvents txtFormat As TextBox
End Class

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Options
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Options))
        Me.TsaFlatFormHeader1 = New tsaControls.tsaFlatFormHeader()
        Me.toMaximize = New tsaControls.tsaOnOff()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.toSimpleUI = New tsaControls.tsaOnOff()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.toIcon = New tsaControls.tsaOnOff()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.toKeys = New tsaControls.tsaOnOff()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.toMenu = New tsaControls.tsaOnOff()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.toTrack = New tsaControls.tsaOnOff()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.toCarga = New tsaControls.tsaOnOff()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.toFullScreen = New tsaControls.tsaOnOff()
        Me.Label1 = New System.Windows.Forms.Label()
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
        Me.TsaFlatFormHeader1.Location = New System.Drawing.Point(0, 0)
        Me.TsaFlatFormHeader1.MaximizeButton = False
        Me.TsaFlatFormHeader1.MinimizeButton = False
        Me.TsaFlatFormHeader1.MoveForm = True
        Me.TsaFlatFormHeader1.Name = "TsaFlatFormHeader1"
        Me.TsaFlatFormHeader1.Size = New System.Drawing.Size(497, 49)
        Me.TsaFlatFormHeader1.TabIndex = 0
        Me.TsaFlatFormHeader1.TextCloseIcon = "Cerrar"
        Me.TsaFlatFormHeader1.TextInfoIcon = "Información"
        Me.TsaFlatFormHeader1.TextMaximizeIcon = "Maximizar"
        Me.TsaFlatFormHeader1.TextMinimizeIcon = "Minimizar"
        Me.TsaFlatFormHeader1.TitleColor = System.Drawing.Color.White
        Me.TsaFlatFormHeader1.TitleFont = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TsaFlatFormHeader1.TitleText = "Configuración de sistema"
        '
        'toMaximize
        '
        Me.toMaximize.Active = False
        Me.toMaximize.BackColor = System.Drawing.Color.Transparent
        Me.toMaximize.Cursor = System.Windows.Forms.Cursors.Hand
        Me.toMaximize.Location = New System.Drawing.Point(25, 91)
        Me.toMaximize.Name = "toMaximize"
        Me.toMaximize.Size = New System.Drawing.Size(20, 20)
        Me.toMaximize.TabIndex = 2
        Me.toMaximize.Tag = "Maximize"
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.Label9)
        Me.Panel1.Controls.Add(Me.toSimpleUI)
        Me.Panel1.Controls.Add(Me.Label8)
        Me.Panel1.Controls.Add(Me.toIcon)
        Me.Panel1.Controls.Add(Me.Label7)
        Me.Panel1.Controls.Add(Me.toKeys)
        Me.Panel1.Controls.Add(Me.Label6)
        Me.Panel1.Controls.Add(Me.toMenu)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.toTrack)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.toCarga)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.toFullScreen)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.TsaFlatFormHeader1)
        Me.Panel1.Controls.Add(Me.toMaximize)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(499, 437)
        Me.Panel1.TabIndex = 2
        '
        'Label9
        '
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.White
        Me.Label9.Location = New System.Drawing.Point(51, 49)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(375, 34)
        Me.Label9.TabIndex = 17
        Me.Label9.Text = "Si está encendido: el sistema ocultará los controles especiales de opciones, mant" & _
    "enimiento y control del video"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'toSimpleUI
        '
        Me.toSimpleUI.Active = False
        Me.toSimpleUI.BackColor = System.Drawing.Color.Transparent
        Me.toSimpleUI.Cursor = System.Windows.Forms.Cursors.Hand
        Me.toSimpleUI.Location = New System.Drawing.Point(25, 50)
        Me.toSimpleUI.Name = "toSimpleUI"
        Me.toSimpleUI.Size = New System.Drawing.Size(20, 20)
        Me.toSimpleUI.TabIndex = 1
        Me.toSimpleUI.Tag = "SimpleUI"
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.White
        Me.Label8.Location = New System.Drawing.Point(51, 188)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(375, 20)
        Me.Label8.TabIndex = 15
        Me.Label8.Text = "Visualizar los temas del programa como imágenes (thumbnails)"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'toIcon
        '
        Me.toIcon.Active = False
        Me.toIcon.BackColor = System.Drawing.Color.Transparent
        Me.toIcon.Cursor = System.Windows.Forms.Cursors.Hand
        Me.toIcon.Location = New System.Drawing.Point(25, 186)
        Me.toIcon.Name = "toIcon"
        Me.toIcon.Size = New System.Drawing.Size(20, 20)
        Me.toIcon.TabIndex = 5
        Me.toIcon.Tag = "IconThemes"
        '
        'Label7
        '
        Me.Label7.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.White
        Me.Label7.Location = New System.Drawing.Point(81, 330)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(375, 75)
        Me.Label7.TabIndex = 13
        Me.Label7.Text = resources.GetString("Label7.Text")
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'toKeys
        '
        Me.toKeys.Active = False
        Me.toKeys.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.toKeys.BackColor = System.Drawing.Color.Transparent
        Me.toKeys.Cursor = System.Windows.Forms.Cursors.Hand
        Me.toKeys.Location = New System.Drawing.Point(55, 325)
        Me.toKeys.Name = "toKeys"
        Me.toKeys.Size = New System.Drawing.Size(20, 20)
        Me.toKeys.TabIndex = 9
        Me.toKeys.Tag = "Video_Keys"
        '
        'Label6
        '
        Me.Label6.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.White
        Me.Label6.Location = New System.Drawing.Point(81, 308)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(375, 20)
        Me.Label6.TabIndex = 11
        Me.Label6.Text = "El usuario puede ver el menú contextual del video al dar click derecho."
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'toMenu
        '
        Me.toMenu.Active = False
        Me.toMenu.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.toMenu.BackColor = System.Drawing.Color.Transparent
        Me.toMenu.Cursor = System.Windows.Forms.Cursors.Hand
        Me.toMenu.Location = New System.Drawing.Point(55, 302)
        Me.toMenu.Name = "toMenu"
        Me.toMenu.Size = New System.Drawing.Size(20, 20)
        Me.toMenu.TabIndex = 8
        Me.toMenu.Tag = "Video_Menu"
        '
        'Label5
        '
        Me.Label5.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.White
        Me.Label5.Location = New System.Drawing.Point(22, 247)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(375, 20)
        Me.Label5.TabIndex = 9
        Me.Label5.Text = "Controles especiales sobre el video en proceso:"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'Label4
        '
        Me.Label4.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.White
        Me.Label4.Location = New System.Drawing.Point(81, 285)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(375, 20)
        Me.Label4.TabIndex = 8
        Me.Label4.Text = "El usuario puede avanzar y retroceder el video utilizando la barra de progreso."
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'toTrack
        '
        Me.toTrack.Active = False
        Me.toTrack.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.toTrack.BackColor = System.Drawing.Color.Transparent
        Me.toTrack.Cursor = System.Windows.Forms.Cursors.Hand
        Me.toTrack.Location = New System.Drawing.Point(55, 279)
        Me.toTrack.Name = "toTrack"
        Me.toTrack.Size = New System.Drawing.Size(20, 20)
        Me.toTrack.TabIndex = 7
        Me.toTrack.Tag = "Video_Track"
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.White
        Me.Label3.Location = New System.Drawing.Point(51, 156)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(375, 42)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "Cargar automáticamente el primero archivo de imagen/video que tenga el tema selec" & _
    "cionado." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Esto permite un más ágil y rápido proceso de proyección."
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'toCarga
        '
        Me.toCarga.Active = False
        Me.toCarga.BackColor = System.Drawing.Color.Transparent
        Me.toCarga.Cursor = System.Windows.Forms.Cursors.Hand
        Me.toCarga.Location = New System.Drawing.Point(25, 152)
        Me.toCarga.Name = "toCarga"
        Me.toCarga.Size = New System.Drawing.Size(20, 20)
        Me.toCarga.TabIndex = 4
        Me.toCarga.Tag = "AutLoad"
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(51, 128)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(375, 20)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "El sistema inicia a pantalla completa, sin mostrar nada de Windows(fullscreen)"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'toFullScreen
        '
        Me.toFullScreen.Active = False
        Me.toFullScreen.BackColor = System.Drawing.Color.Transparent
        Me.toFullScreen.Cursor = System.Windows.Forms.Cursors.Hand
        Me.toFullScreen.Location = New System.Drawing.Point(25, 122)
        Me.toFullScreen.Name = "toFullScreen"
        Me.toFullScreen.Size = New System.Drawing.Size(20, 20)
        Me.toFullScreen.TabIndex = 3
        Me.toFullScreen.Tag = "Fullscreen"
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(52, 96)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(375, 20)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "El sistema inicia a pantalla completa, en estilo tradicional (maximizado)"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'Options
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(499, 437)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Options"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Options"
        Me.TopMost = True
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TsaFlatFormHeader1 As tsaControls.tsaFlatFormHeader
    Friend WithEvents toMaximize As tsaControls.tsaOnOff
    Friend WithEvents Panel1 As Panel
    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents toFullScreen As tsaControls.tsaOnOff
    Friend WithEvents Label7 As Label
    Friend WithEvents toKeys As tsaControls.tsaOnOff
    Friend WithEvents Label6 As Label
    Friend WithEvents toMenu As tsaControls.tsaOnOff
    Friend WithEvents Label5 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents toTrack As tsaControls.tsaOnOff
    Friend WithEvents Label3 As Label
    Friend WithEvents toCarga As tsaControls.tsaOnOff
    Friend WithEvents Label8 As Label
    Friend WithEvents toIcon As tsaControls.tsaOnOff
    Friend WithEvents Label9 As Label
    Friend WithEvents toSimpleUI As tsaControls.tsaOnOff
End Class

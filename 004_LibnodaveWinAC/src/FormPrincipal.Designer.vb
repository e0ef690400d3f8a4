<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormPrincipal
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
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Conectar = New System.Windows.Forms.Button
        Me.NumSlot = New System.Windows.Forms.NumericUpDown
        Me.Label4 = New System.Windows.Forms.Label
        Me.NumRack = New System.Windows.Forms.NumericUpDown
        Me.Label3 = New System.Windows.Forms.Label
        Me.Puerto = New System.Windows.Forms.NumericUpDown
        Me.Label2 = New System.Windows.Forms.Label
        Me.IP4 = New System.Windows.Forms.NumericUpDown
        Me.IP3 = New System.Windows.Forms.NumericUpDown
        Me.IP2 = New System.Windows.Forms.NumericUpDown
        Me.IP1 = New System.Windows.Forms.NumericUpDown
        Me.Label1 = New System.Windows.Forms.Label
        Me.Mensajes = New System.Windows.Forms.ListBox
        Me.Button1 = New System.Windows.Forms.Button
        Me.GBLE = New System.Windows.Forms.GroupBox
        Me.TCadena = New System.Windows.Forms.TextBox
        Me.LDatoLeido = New System.Windows.Forms.Label
        Me.LByte1 = New System.Windows.Forms.Label
        Me.BEscribir = New System.Windows.Forms.Button
        Me.LByte0 = New System.Windows.Forms.Label
        Me.BLeer = New System.Windows.Forms.Button
        Me.CoTipoDato = New System.Windows.Forms.ComboBox
        Me.TDb = New DevExpress.XtraEditors.TextEdit
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.TDireccion = New DevExpress.XtraEditors.TextEdit
        Me.TNbytes = New DevExpress.XtraEditors.TextEdit
        Me.LNBytes = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.BControl = New System.Windows.Forms.Button
        Me.Label9 = New System.Windows.Forms.Label
        Me.TMilisegundos = New DevExpress.XtraEditors.TextEdit
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.TNombre = New DevExpress.XtraEditors.TextEdit
        Me.LDireccionHasta = New System.Windows.Forms.Label
        Me.TDireccionHasta = New DevExpress.XtraEditors.TextEdit
        Me.GroupBox1.SuspendLayout()
        CType(Me.NumSlot, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumRack, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Puerto, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IP4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IP3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IP2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IP1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GBLE.SuspendLayout()
        CType(Me.TDb.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TDireccion.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TNbytes.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TMilisegundos.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TNombre.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TDireccionHasta.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Conectar)
        Me.GroupBox1.Controls.Add(Me.NumSlot)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.NumRack)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Puerto)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.IP4)
        Me.GroupBox1.Controls.Add(Me.IP3)
        Me.GroupBox1.Controls.Add(Me.IP2)
        Me.GroupBox1.Controls.Add(Me.IP1)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Location = New System.Drawing.Point(7, 32)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(444, 64)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Conexión"
        '
        'Conectar
        '
        Me.Conectar.Location = New System.Drawing.Point(367, 14)
        Me.Conectar.Name = "Conectar"
        Me.Conectar.Size = New System.Drawing.Size(71, 22)
        Me.Conectar.TabIndex = 11
        Me.Conectar.Text = "Conectar"
        Me.Conectar.UseVisualStyleBackColor = True
        '
        'NumSlot
        '
        Me.NumSlot.Location = New System.Drawing.Point(200, 40)
        Me.NumSlot.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.NumSlot.Name = "NumSlot"
        Me.NumSlot.Size = New System.Drawing.Size(51, 20)
        Me.NumSlot.TabIndex = 10
        Me.NumSlot.Value = New Decimal(New Integer() {2, 0, 0, 0})
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(169, 42)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(25, 13)
        Me.Label4.TabIndex = 9
        Me.Label4.Text = "Slot"
        '
        'NumRack
        '
        Me.NumRack.Location = New System.Drawing.Point(86, 39)
        Me.NumRack.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.NumRack.Name = "NumRack"
        Me.NumRack.Size = New System.Drawing.Size(51, 20)
        Me.NumRack.TabIndex = 8
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(47, 42)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(33, 13)
        Me.Label3.TabIndex = 7
        Me.Label3.Text = "Rack"
        '
        'Puerto
        '
        Me.Puerto.Location = New System.Drawing.Point(306, 14)
        Me.Puerto.Maximum = New Decimal(New Integer() {65535, 0, 0, 0})
        Me.Puerto.Name = "Puerto"
        Me.Puerto.Size = New System.Drawing.Size(55, 20)
        Me.Puerto.TabIndex = 6
        Me.Puerto.Value = New Decimal(New Integer() {102, 0, 0, 0})
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(262, 16)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(38, 13)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "Puerto"
        '
        'IP4
        '
        Me.IP4.Location = New System.Drawing.Point(200, 14)
        Me.IP4.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.IP4.Name = "IP4"
        Me.IP4.Size = New System.Drawing.Size(51, 20)
        Me.IP4.TabIndex = 4
        Me.IP4.Value = New Decimal(New Integer() {70, 0, 0, 0})
        '
        'IP3
        '
        Me.IP3.Location = New System.Drawing.Point(143, 14)
        Me.IP3.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.IP3.Name = "IP3"
        Me.IP3.Size = New System.Drawing.Size(51, 20)
        Me.IP3.TabIndex = 3
        Me.IP3.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'IP2
        '
        Me.IP2.Location = New System.Drawing.Point(86, 14)
        Me.IP2.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.IP2.Name = "IP2"
        Me.IP2.Size = New System.Drawing.Size(51, 20)
        Me.IP2.TabIndex = 2
        Me.IP2.Value = New Decimal(New Integer() {168, 0, 0, 0})
        '
        'IP1
        '
        Me.IP1.Location = New System.Drawing.Point(29, 14)
        Me.IP1.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.IP1.Name = "IP1"
        Me.IP1.Size = New System.Drawing.Size(51, 20)
        Me.IP1.TabIndex = 1
        Me.IP1.Value = New Decimal(New Integer() {192, 0, 0, 0})
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(17, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "IP"
        '
        'Mensajes
        '
        Me.Mensajes.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Mensajes.FormattingEnabled = True
        Me.Mensajes.Location = New System.Drawing.Point(0, 283)
        Me.Mensajes.Name = "Mensajes"
        Me.Mensajes.Size = New System.Drawing.Size(509, 147)
        Me.Mensajes.TabIndex = 1
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(366, 258)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(85, 23)
        Me.Button1.TabIndex = 2
        Me.Button1.Text = "Limpiar"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'GBLE
        '
        Me.GBLE.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GBLE.Controls.Add(Me.TDireccionHasta)
        Me.GBLE.Controls.Add(Me.LDireccionHasta)
        Me.GBLE.Controls.Add(Me.TCadena)
        Me.GBLE.Controls.Add(Me.LDatoLeido)
        Me.GBLE.Controls.Add(Me.LByte1)
        Me.GBLE.Controls.Add(Me.BEscribir)
        Me.GBLE.Controls.Add(Me.LByte0)
        Me.GBLE.Controls.Add(Me.BLeer)
        Me.GBLE.Controls.Add(Me.CoTipoDato)
        Me.GBLE.Controls.Add(Me.TDb)
        Me.GBLE.Controls.Add(Me.Label8)
        Me.GBLE.Controls.Add(Me.Label5)
        Me.GBLE.Controls.Add(Me.TDireccion)
        Me.GBLE.Controls.Add(Me.TNbytes)
        Me.GBLE.Controls.Add(Me.LNBytes)
        Me.GBLE.Enabled = False
        Me.GBLE.Location = New System.Drawing.Point(7, 102)
        Me.GBLE.Name = "GBLE"
        Me.GBLE.Size = New System.Drawing.Size(490, 138)
        Me.GBLE.TabIndex = 3
        Me.GBLE.TabStop = False
        Me.GBLE.Text = "Lectura y escritura"
        '
        'TCadena
        '
        Me.TCadena.Location = New System.Drawing.Point(234, 74)
        Me.TCadena.Name = "TCadena"
        Me.TCadena.Size = New System.Drawing.Size(127, 20)
        Me.TCadena.TabIndex = 15
        '
        'LDatoLeido
        '
        Me.LDatoLeido.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LDatoLeido.Location = New System.Drawing.Point(12, 100)
        Me.LDatoLeido.Name = "LDatoLeido"
        Me.LDatoLeido.Size = New System.Drawing.Size(204, 23)
        Me.LDatoLeido.TabIndex = 14
        Me.LDatoLeido.Text = "-"
        Me.LDatoLeido.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LByte1
        '
        Me.LByte1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LByte1.Location = New System.Drawing.Point(162, 72)
        Me.LByte1.Name = "LByte1"
        Me.LByte1.Size = New System.Drawing.Size(54, 23)
        Me.LByte1.TabIndex = 13
        Me.LByte1.Text = "-"
        Me.LByte1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'BEscribir
        '
        Me.BEscribir.Location = New System.Drawing.Point(363, 72)
        Me.BEscribir.Name = "BEscribir"
        Me.BEscribir.Size = New System.Drawing.Size(75, 23)
        Me.BEscribir.TabIndex = 2
        Me.BEscribir.Text = "Escribir"
        Me.BEscribir.UseVisualStyleBackColor = True
        '
        'LByte0
        '
        Me.LByte0.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LByte0.Location = New System.Drawing.Point(102, 72)
        Me.LByte0.Name = "LByte0"
        Me.LByte0.Size = New System.Drawing.Size(54, 23)
        Me.LByte0.TabIndex = 1
        Me.LByte0.Text = "-"
        Me.LByte0.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'BLeer
        '
        Me.BLeer.Location = New System.Drawing.Point(12, 72)
        Me.BLeer.Name = "BLeer"
        Me.BLeer.Size = New System.Drawing.Size(75, 23)
        Me.BLeer.TabIndex = 0
        Me.BLeer.Text = "Leer"
        Me.BLeer.UseVisualStyleBackColor = True
        '
        'CoTipoDato
        '
        Me.CoTipoDato.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CoTipoDato.FormattingEnabled = True
        Me.CoTipoDato.Location = New System.Drawing.Point(10, 19)
        Me.CoTipoDato.Name = "CoTipoDato"
        Me.CoTipoDato.Size = New System.Drawing.Size(134, 21)
        Me.CoTipoDato.TabIndex = 11
        '
        'TDb
        '
        Me.TDb.EditValue = "301"
        Me.TDb.Location = New System.Drawing.Point(175, 19)
        Me.TDb.Name = "TDb"
        Me.TDb.Size = New System.Drawing.Size(46, 20)
        Me.TDb.TabIndex = 5
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(230, 22)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(84, 13)
        Me.Label8.TabIndex = 10
        Me.Label8.Text = "Dirección desde"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(150, 22)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(22, 13)
        Me.Label5.TabIndex = 6
        Me.Label5.Text = "DB"
        '
        'TDireccion
        '
        Me.TDireccion.EditValue = "0"
        Me.TDireccion.Location = New System.Drawing.Point(319, 19)
        Me.TDireccion.Name = "TDireccion"
        Me.TDireccion.Size = New System.Drawing.Size(44, 20)
        Me.TDireccion.TabIndex = 9
        '
        'TNbytes
        '
        Me.TNbytes.EditValue = "1"
        Me.TNbytes.Location = New System.Drawing.Point(422, 19)
        Me.TNbytes.Name = "TNbytes"
        Me.TNbytes.Size = New System.Drawing.Size(45, 20)
        Me.TNbytes.TabIndex = 7
        '
        'LNBytes
        '
        Me.LNBytes.AutoSize = True
        Me.LNBytes.Location = New System.Drawing.Point(373, 22)
        Me.LNBytes.Name = "LNBytes"
        Me.LNBytes.Size = New System.Drawing.Size(47, 13)
        Me.LNBytes.TabIndex = 8
        Me.LNBytes.Text = "Nº bytes"
        '
        'Label6
        '
        Me.Label6.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(-1, 268)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(55, 13)
        Me.Label6.TabIndex = 4
        Me.Label6.Text = "Mensajes:"
        '
        'BControl
        '
        Me.BControl.Location = New System.Drawing.Point(7, 3)
        Me.BControl.Name = "BControl"
        Me.BControl.Size = New System.Drawing.Size(75, 23)
        Me.BControl.TabIndex = 16
        Me.BControl.Text = "Control"
        Me.BControl.UseVisualStyleBackColor = True
        '
        'Label9
        '
        Me.Label9.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(102, 8)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(10, 13)
        Me.Label9.TabIndex = 18
        Me.Label9.Text = "t"
        '
        'TMilisegundos
        '
        Me.TMilisegundos.EditValue = "100"
        Me.TMilisegundos.Location = New System.Drawing.Point(114, 5)
        Me.TMilisegundos.Name = "TMilisegundos"
        Me.TMilisegundos.Size = New System.Drawing.Size(37, 20)
        Me.TMilisegundos.TabIndex = 17
        '
        'Label10
        '
        Me.Label10.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(157, 8)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(20, 13)
        Me.Label10.TabIndex = 19
        Me.Label10.Text = "ms"
        '
        'Label11
        '
        Me.Label11.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(187, 8)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(44, 13)
        Me.Label11.TabIndex = 21
        Me.Label11.Text = "Nombre"
        '
        'TNombre
        '
        Me.TNombre.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TNombre.EditValue = "DEMO"
        Me.TNombre.Location = New System.Drawing.Point(237, 5)
        Me.TNombre.Name = "TNombre"
        Me.TNombre.Size = New System.Drawing.Size(260, 20)
        Me.TNombre.TabIndex = 20
        '
        'LDireccionHasta
        '
        Me.LDireccionHasta.AutoSize = True
        Me.LDireccionHasta.Location = New System.Drawing.Point(277, 41)
        Me.LDireccionHasta.Name = "LDireccionHasta"
        Me.LDireccionHasta.Size = New System.Drawing.Size(35, 13)
        Me.LDireccionHasta.TabIndex = 16
        Me.LDireccionHasta.Text = "Hasta"
        Me.LDireccionHasta.Visible = False
        '
        'TDireccionHasta
        '
        Me.TDireccionHasta.EditValue = "209"
        Me.TDireccionHasta.Location = New System.Drawing.Point(319, 40)
        Me.TDireccionHasta.Name = "TDireccionHasta"
        Me.TDireccionHasta.Size = New System.Drawing.Size(44, 20)
        Me.TDireccionHasta.TabIndex = 17
        Me.TDireccionHasta.Visible = False
        '
        'FormPrincipal
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(509, 430)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.TNombre)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.TMilisegundos)
        Me.Controls.Add(Me.BControl)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.GBLE)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Mensajes)
        Me.Controls.Add(Me.GroupBox1)
        Me.Name = "FormPrincipal"
        Me.Text = "Libnodave - WinAC"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.NumSlot, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumRack, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Puerto, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IP4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IP3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IP2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IP1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GBLE.ResumeLayout(False)
        Me.GBLE.PerformLayout()
        CType(Me.TDb.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TDireccion.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TNbytes.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TMilisegundos.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TNombre.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TDireccionHasta.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Puerto As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents IP4 As System.Windows.Forms.NumericUpDown
    Friend WithEvents IP3 As System.Windows.Forms.NumericUpDown
    Friend WithEvents IP2 As System.Windows.Forms.NumericUpDown
    Friend WithEvents IP1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents NumSlot As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents NumRack As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Conectar As System.Windows.Forms.Button
    Friend WithEvents Mensajes As System.Windows.Forms.ListBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents GBLE As System.Windows.Forms.GroupBox
    Friend WithEvents BEscribir As System.Windows.Forms.Button
    Friend WithEvents LByte0 As System.Windows.Forms.Label
    Friend WithEvents BLeer As System.Windows.Forms.Button
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents TDb As DevExpress.XtraEditors.TextEdit
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents LNBytes As System.Windows.Forms.Label
    Friend WithEvents TNbytes As DevExpress.XtraEditors.TextEdit
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents TDireccion As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LByte1 As System.Windows.Forms.Label
    Friend WithEvents LDatoLeido As System.Windows.Forms.Label
    Friend WithEvents CoTipoDato As System.Windows.Forms.ComboBox
    Friend WithEvents TCadena As System.Windows.Forms.TextBox
    Friend WithEvents BControl As System.Windows.Forms.Button
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents TMilisegundos As DevExpress.XtraEditors.TextEdit
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents TNombre As DevExpress.XtraEditors.TextEdit
    Friend WithEvents TDireccionHasta As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LDireccionHasta As System.Windows.Forms.Label

End Class

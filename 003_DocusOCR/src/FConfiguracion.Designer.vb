<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FConfiguracion
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FConfiguracion))
        Me.GrNexus = New System.Windows.Forms.GroupBox()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.TextEditSqlServerOk = New DevExpress.XtraEditors.TextEdit()
        Me.TextEditSqlServerGuidLicenced = New DevExpress.XtraEditors.TextEdit()
        Me.TextEditProductCode = New DevExpress.XtraEditors.TextEdit()
        Me.TextEditEndUserName = New DevExpress.XtraEditors.TextEdit()
        Me.TextEditEndUserCif = New DevExpress.XtraEditors.TextEdit()
        Me.TextEditTenantName = New DevExpress.XtraEditors.TextEdit()
        Me.TextEditTenantCif = New DevExpress.XtraEditors.TextEdit()
        Me.BGetLicenceInfo = New DevExpress.XtraEditors.SimpleButton()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TextBoxUlidLicencia = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.TEmpresa = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.GrBBDD = New System.Windows.Forms.GroupBox()
        Me.LConectandoA3 = New DevExpress.XtraEditors.LabelControl()
        Me.BObtenerSqlServerGuid = New DevExpress.XtraEditors.SimpleButton()
        Me.TextEditSqlServerGuid = New DevExpress.XtraEditors.TextEdit()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.ChSolicitarPassword = New System.Windows.Forms.CheckBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TUsuario = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.TPassword = New System.Windows.Forms.TextBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.TMilisegundos = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.ChReferenciaProveedor = New System.Windows.Forms.CheckBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.TArtDefecto = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.ChUsarNumerosSerie = New System.Windows.Forms.CheckBox()
        Me.ChContable = New System.Windows.Forms.CheckBox()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.TSB_VerContrato = New System.Windows.Forms.ToolStripButton()
        Me.CheckSaveAsYaml = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.TSB_Aceptar = New System.Windows.Forms.ToolStripButton()
        Me.TSB_Cancelar = New System.Windows.Forms.ToolStripButton()
        Me.XtraTabC = New DevExpress.XtraTab.XtraTabControl()
        Me.XtraTabPageConexion = New DevExpress.XtraTab.XtraTabPage()
        Me.XtraTabPageOpciones = New DevExpress.XtraTab.XtraTabPage()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.TPrefijoNuevasCuentasContables = New System.Windows.Forms.TextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.PanelTop = New DevExpress.XtraEditors.PanelControl()
        Me.SimpleButtonGenerarLicencia = New DevExpress.XtraEditors.SimpleButton()
        Me.GrNexus.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        CType(Me.TextEditSqlServerOk.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextEditSqlServerGuidLicenced.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextEditProductCode.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextEditEndUserName.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextEditEndUserCif.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextEditTenantName.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextEditTenantCif.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.GrBBDD.SuspendLayout()
        CType(Me.TextEditSqlServerGuid.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        CType(Me.XtraTabC, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.XtraTabC.SuspendLayout()
        Me.XtraTabPageConexion.SuspendLayout()
        Me.XtraTabPageOpciones.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        CType(Me.PanelTop, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GrNexus
        '
        Me.GrNexus.Controls.Add(Me.GroupBox6)
        Me.GrNexus.Controls.Add(Me.GroupBox1)
        Me.GrNexus.Controls.Add(Me.GrBBDD)
        Me.GrNexus.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GrNexus.Location = New System.Drawing.Point(0, 0)
        Me.GrNexus.Name = "GrNexus"
        Me.GrNexus.Size = New System.Drawing.Size(663, 395)
        Me.GrNexus.TabIndex = 5
        Me.GrNexus.TabStop = False
        Me.GrNexus.Text = "C O N F I G U R A C I O N"
        '
        'GroupBox6
        '
        Me.GroupBox6.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox6.Controls.Add(Me.SimpleButtonGenerarLicencia)
        Me.GroupBox6.Controls.Add(Me.TextEditSqlServerOk)
        Me.GroupBox6.Controls.Add(Me.TextEditSqlServerGuidLicenced)
        Me.GroupBox6.Controls.Add(Me.TextEditProductCode)
        Me.GroupBox6.Controls.Add(Me.TextEditEndUserName)
        Me.GroupBox6.Controls.Add(Me.TextEditEndUserCif)
        Me.GroupBox6.Controls.Add(Me.TextEditTenantName)
        Me.GroupBox6.Controls.Add(Me.TextEditTenantCif)
        Me.GroupBox6.Controls.Add(Me.BGetLicenceInfo)
        Me.GroupBox6.Controls.Add(Me.Label9)
        Me.GroupBox6.Controls.Add(Me.Label7)
        Me.GroupBox6.Controls.Add(Me.Label6)
        Me.GroupBox6.Controls.Add(Me.Label2)
        Me.GroupBox6.Controls.Add(Me.TextBoxUlidLicencia)
        Me.GroupBox6.Controls.Add(Me.Label1)
        Me.GroupBox6.Location = New System.Drawing.Point(6, 206)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(651, 178)
        Me.GroupBox6.TabIndex = 2
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "L I C E N C I A"
        '
        'TextEditSqlServerOk
        '
        Me.TextEditSqlServerOk.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextEditSqlServerOk.Location = New System.Drawing.Point(587, 112)
        Me.TextEditSqlServerOk.Name = "TextEditSqlServerOk"
        Me.TextEditSqlServerOk.Properties.ReadOnly = True
        Me.TextEditSqlServerOk.Size = New System.Drawing.Size(44, 20)
        Me.TextEditSqlServerOk.TabIndex = 25
        '
        'TextEditSqlServerGuidLicenced
        '
        Me.TextEditSqlServerGuidLicenced.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextEditSqlServerGuidLicenced.Location = New System.Drawing.Point(198, 112)
        Me.TextEditSqlServerGuidLicenced.Name = "TextEditSqlServerGuidLicenced"
        Me.TextEditSqlServerGuidLicenced.Properties.ReadOnly = True
        Me.TextEditSqlServerGuidLicenced.Size = New System.Drawing.Size(390, 20)
        Me.TextEditSqlServerGuidLicenced.TabIndex = 24
        '
        'TextEditProductCode
        '
        Me.TextEditProductCode.Location = New System.Drawing.Point(198, 91)
        Me.TextEditProductCode.Name = "TextEditProductCode"
        Me.TextEditProductCode.Properties.ReadOnly = True
        Me.TextEditProductCode.Size = New System.Drawing.Size(133, 20)
        Me.TextEditProductCode.TabIndex = 23
        '
        'TextEditEndUserName
        '
        Me.TextEditEndUserName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextEditEndUserName.Location = New System.Drawing.Point(330, 70)
        Me.TextEditEndUserName.Name = "TextEditEndUserName"
        Me.TextEditEndUserName.Properties.ReadOnly = True
        Me.TextEditEndUserName.Size = New System.Drawing.Size(299, 20)
        Me.TextEditEndUserName.TabIndex = 22
        '
        'TextEditEndUserCif
        '
        Me.TextEditEndUserCif.Location = New System.Drawing.Point(198, 70)
        Me.TextEditEndUserCif.Name = "TextEditEndUserCif"
        Me.TextEditEndUserCif.Properties.ReadOnly = True
        Me.TextEditEndUserCif.Size = New System.Drawing.Size(133, 20)
        Me.TextEditEndUserCif.TabIndex = 21
        '
        'TextEditTenantName
        '
        Me.TextEditTenantName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextEditTenantName.Location = New System.Drawing.Point(330, 49)
        Me.TextEditTenantName.Name = "TextEditTenantName"
        Me.TextEditTenantName.Properties.ReadOnly = True
        Me.TextEditTenantName.Size = New System.Drawing.Size(299, 20)
        Me.TextEditTenantName.TabIndex = 20
        '
        'TextEditTenantCif
        '
        Me.TextEditTenantCif.Location = New System.Drawing.Point(198, 49)
        Me.TextEditTenantCif.Name = "TextEditTenantCif"
        Me.TextEditTenantCif.Properties.ReadOnly = True
        Me.TextEditTenantCif.Size = New System.Drawing.Size(133, 20)
        Me.TextEditTenantCif.TabIndex = 19
        '
        'BGetLicenceInfo
        '
        Me.BGetLicenceInfo.Location = New System.Drawing.Point(314, 17)
        Me.BGetLicenceInfo.Name = "BGetLicenceInfo"
        Me.BGetLicenceInfo.Size = New System.Drawing.Size(166, 23)
        Me.BGetLicenceInfo.TabIndex = 12
        Me.BGetLicenceInfo.Text = "Obtener información de licencia"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(107, 115)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(84, 13)
        Me.Label9.TabIndex = 10
        Me.Label9.Text = "Servidor licencia"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(107, 94)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(50, 13)
        Me.Label7.TabIndex = 8
        Me.Label7.Text = "Producto"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(107, 73)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(43, 13)
        Me.Label6.TabIndex = 5
        Me.Label6.Text = "Usuario"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(107, 51)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(61, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Distribuidor"
        '
        'TextBoxUlidLicencia
        '
        Me.TextBoxUlidLicencia.Location = New System.Drawing.Point(110, 19)
        Me.TextBoxUlidLicencia.Name = "TextBoxUlidLicencia"
        Me.TextBoxUlidLicencia.Size = New System.Drawing.Size(197, 21)
        Me.TextBoxUlidLicencia.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 22)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(92, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Código de licencia"
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.TEmpresa)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Location = New System.Drawing.Point(6, 145)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(651, 55)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "E M P R E S A"
        '
        'TEmpresa
        '
        Me.TEmpresa.Location = New System.Drawing.Point(110, 19)
        Me.TEmpresa.Name = "TEmpresa"
        Me.TEmpresa.Size = New System.Drawing.Size(197, 21)
        Me.TEmpresa.TabIndex = 1
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(6, 22)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(88, 13)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "Empresa defecto"
        '
        'GrBBDD
        '
        Me.GrBBDD.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GrBBDD.Controls.Add(Me.LConectandoA3)
        Me.GrBBDD.Controls.Add(Me.BObtenerSqlServerGuid)
        Me.GrBBDD.Controls.Add(Me.TextEditSqlServerGuid)
        Me.GrBBDD.Controls.Add(Me.Label10)
        Me.GrBBDD.Controls.Add(Me.ChSolicitarPassword)
        Me.GrBBDD.Controls.Add(Me.Label4)
        Me.GrBBDD.Controls.Add(Me.TUsuario)
        Me.GrBBDD.Controls.Add(Me.Label5)
        Me.GrBBDD.Controls.Add(Me.TPassword)
        Me.GrBBDD.Location = New System.Drawing.Point(6, 19)
        Me.GrBBDD.Name = "GrBBDD"
        Me.GrBBDD.Size = New System.Drawing.Size(651, 120)
        Me.GrBBDD.TabIndex = 1
        Me.GrBBDD.TabStop = False
        Me.GrBBDD.Text = "Conexión con la base de datos de sistema"
        '
        'LConectandoA3
        '
        Me.LConectandoA3.Appearance.ForeColor = System.Drawing.Color.Blue
        Me.LConectandoA3.Appearance.Options.UseForeColor = True
        Me.LConectandoA3.Location = New System.Drawing.Point(528, 38)
        Me.LConectandoA3.Name = "LConectandoA3"
        Me.LConectandoA3.Size = New System.Drawing.Size(110, 26)
        Me.LConectandoA3.TabIndex = 20
        Me.LConectandoA3.Text = "Conectando con A3erp" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "       *** Espere ***" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.LConectandoA3.Visible = False
        '
        'BObtenerSqlServerGuid
        '
        Me.BObtenerSqlServerGuid.Location = New System.Drawing.Point(594, 80)
        Me.BObtenerSqlServerGuid.Name = "BObtenerSqlServerGuid"
        Me.BObtenerSqlServerGuid.Size = New System.Drawing.Size(51, 23)
        Me.BObtenerSqlServerGuid.TabIndex = 19
        Me.BObtenerSqlServerGuid.Text = "Obtener"
        '
        'TextEditSqlServerGuid
        '
        Me.TextEditSqlServerGuid.Location = New System.Drawing.Point(198, 83)
        Me.TextEditSqlServerGuid.Name = "TextEditSqlServerGuid"
        Me.TextEditSqlServerGuid.Properties.ReadOnly = True
        Me.TextEditSqlServerGuid.Size = New System.Drawing.Size(390, 20)
        Me.TextEditSqlServerGuid.TabIndex = 18
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(37, 86)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(155, 13)
        Me.Label10.TabIndex = 13
        Me.Label10.Text = "Identificador único del servidor"
        '
        'ChSolicitarPassword
        '
        Me.ChSolicitarPassword.AutoSize = True
        Me.ChSolicitarPassword.Location = New System.Drawing.Point(325, 52)
        Me.ChSolicitarPassword.Name = "ChSolicitarPassword"
        Me.ChSolicitarPassword.Size = New System.Drawing.Size(176, 17)
        Me.ChSolicitarPassword.TabIndex = 17
        Me.ChSolicitarPassword.Text = "Solicitar contraseña al conectar"
        Me.ChSolicitarPassword.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(6, 29)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(43, 13)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "Usuario"
        '
        'TUsuario
        '
        Me.TUsuario.Location = New System.Drawing.Point(110, 26)
        Me.TUsuario.Name = "TUsuario"
        Me.TUsuario.Size = New System.Drawing.Size(197, 21)
        Me.TUsuario.TabIndex = 7
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(6, 54)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(63, 13)
        Me.Label5.TabIndex = 9
        Me.Label5.Text = "Contraseña"
        '
        'TPassword
        '
        Me.TPassword.Location = New System.Drawing.Point(110, 50)
        Me.TPassword.Name = "TPassword"
        Me.TPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.TPassword.Size = New System.Drawing.Size(197, 21)
        Me.TPassword.TabIndex = 10
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.Controls.Add(Me.TMilisegundos)
        Me.GroupBox2.Controls.Add(Me.Label13)
        Me.GroupBox2.Location = New System.Drawing.Point(17, 88)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(629, 65)
        Me.GroupBox2.TabIndex = 2
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Opciones de escaneo y usabilidad"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(403, 32)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(214, 13)
        Me.Label8.TabIndex = 8
        Me.Label8.Text = "Milisegundos (a cero, requiere pulsar Intro)"
        '
        'TMilisegundos
        '
        Me.TMilisegundos.Location = New System.Drawing.Point(314, 29)
        Me.TMilisegundos.Name = "TMilisegundos"
        Me.TMilisegundos.Size = New System.Drawing.Size(83, 21)
        Me.TMilisegundos.TabIndex = 7
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(15, 32)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(273, 13)
        Me.Label13.TabIndex = 6
        Me.Label13.Text = "Tiempo para pasar automáticamente al siguiente campo"
        '
        'GroupBox3
        '
        Me.GroupBox3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox3.Controls.Add(Me.ChReferenciaProveedor)
        Me.GroupBox3.Controls.Add(Me.Label11)
        Me.GroupBox3.Controls.Add(Me.TArtDefecto)
        Me.GroupBox3.Controls.Add(Me.Label12)
        Me.GroupBox3.Location = New System.Drawing.Point(17, 15)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(629, 67)
        Me.GroupBox3.TabIndex = 9
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Artículo por defecto asociado a cada proveedor"
        '
        'ChReferenciaProveedor
        '
        Me.ChReferenciaProveedor.AutoSize = True
        Me.ChReferenciaProveedor.Location = New System.Drawing.Point(18, 42)
        Me.ChReferenciaProveedor.Name = "ChReferenciaProveedor"
        Me.ChReferenciaProveedor.Size = New System.Drawing.Size(405, 17)
        Me.ChReferenciaProveedor.TabIndex = 6
        Me.ChReferenciaProveedor.Text = "Tomar la primera referencia de la ficha del proveedor como artículo por defecto"
        Me.ChReferenciaProveedor.UseVisualStyleBackColor = True
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(15, 21)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(295, 13)
        Me.Label11.TabIndex = 3
        Me.Label11.Text = "Campo donde se indica el artículo por defecto del proveedor"
        '
        'TArtDefecto
        '
        Me.TArtDefecto.Location = New System.Drawing.Point(314, 17)
        Me.TArtDefecto.Name = "TArtDefecto"
        Me.TArtDefecto.Size = New System.Drawing.Size(83, 21)
        Me.TArtDefecto.TabIndex = 4
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(403, 20)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(119, 13)
        Me.Label12.TabIndex = 5
        Me.Label12.Text = "(Por ejemplo: PARAM1)"
        '
        'ChUsarNumerosSerie
        '
        Me.ChUsarNumerosSerie.AutoSize = True
        Me.ChUsarNumerosSerie.Location = New System.Drawing.Point(18, 42)
        Me.ChUsarNumerosSerie.Name = "ChUsarNumerosSerie"
        Me.ChUsarNumerosSerie.Size = New System.Drawing.Size(133, 17)
        Me.ChUsarNumerosSerie.TabIndex = 7
        Me.ChUsarNumerosSerie.Text = "Usar números de serie"
        Me.ChUsarNumerosSerie.UseVisualStyleBackColor = True
        Me.ChUsarNumerosSerie.Visible = False
        '
        'ChContable
        '
        Me.ChContable.AutoSize = True
        Me.ChContable.Location = New System.Drawing.Point(18, 22)
        Me.ChContable.Name = "ChContable"
        Me.ChContable.Size = New System.Drawing.Size(157, 17)
        Me.ChContable.TabIndex = 2
        Me.ChContable.Text = "Generar facturas contables"
        Me.ChContable.UseVisualStyleBackColor = True
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TSB_VerContrato, Me.CheckSaveAsYaml, Me.ToolStripSeparator1, Me.TSB_Aceptar, Me.TSB_Cancelar})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(665, 25)
        Me.ToolStrip1.TabIndex = 0
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'TSB_VerContrato
        '
        Me.TSB_VerContrato.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.TSB_VerContrato.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSB_VerContrato.Name = "TSB_VerContrato"
        Me.TSB_VerContrato.Size = New System.Drawing.Size(134, 22)
        Me.TSB_VerContrato.Text = "Ver contrato de licencia"
        '
        'CheckSaveAsYaml
        '
        Me.CheckSaveAsYaml.Checked = True
        Me.CheckSaveAsYaml.CheckOnClick = True
        Me.CheckSaveAsYaml.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckSaveAsYaml.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.CheckSaveAsYaml.Image = CType(resources.GetObject("CheckSaveAsYaml.Image"), System.Drawing.Image)
        Me.CheckSaveAsYaml.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.CheckSaveAsYaml.Name = "CheckSaveAsYaml"
        Me.CheckSaveAsYaml.Size = New System.Drawing.Size(121, 22)
        Me.CheckSaveAsYaml.Text = "Formato Docus.yaml"
        Me.CheckSaveAsYaml.Visible = False
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'TSB_Aceptar
        '
        Me.TSB_Aceptar.Image = My.Resources.Resources.Aceptar_16
        Me.TSB_Aceptar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSB_Aceptar.Name = "TSB_Aceptar"
        Me.TSB_Aceptar.Size = New System.Drawing.Size(127, 22)
        Me.TSB_Aceptar.Text = "(F3) &Grabar y cerrar"
        '
        'TSB_Cancelar
        '
        Me.TSB_Cancelar.Image = My.Resources.Resources.Cancelar
        Me.TSB_Cancelar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSB_Cancelar.Name = "TSB_Cancelar"
        Me.TSB_Cancelar.Size = New System.Drawing.Size(73, 22)
        Me.TSB_Cancelar.Text = "&Cancelar"
        '
        'XtraTabC
        '
        Me.XtraTabC.Dock = System.Windows.Forms.DockStyle.Fill
        Me.XtraTabC.Location = New System.Drawing.Point(0, 46)
        Me.XtraTabC.Name = "XtraTabC"
        Me.XtraTabC.Padding = New System.Windows.Forms.Padding(3)
        Me.XtraTabC.SelectedTabPage = Me.XtraTabPageConexion
        Me.XtraTabC.Size = New System.Drawing.Size(665, 420)
        Me.XtraTabC.TabIndex = 6
        Me.XtraTabC.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.XtraTabPageConexion, Me.XtraTabPageOpciones})
        '
        'XtraTabPageConexion
        '
        Me.XtraTabPageConexion.Controls.Add(Me.GrNexus)
        Me.XtraTabPageConexion.Name = "XtraTabPageConexion"
        Me.XtraTabPageConexion.Size = New System.Drawing.Size(663, 395)
        Me.XtraTabPageConexion.Text = "Conexión a a3ERP"
        '
        'XtraTabPageOpciones
        '
        Me.XtraTabPageOpciones.Controls.Add(Me.GroupBox5)
        Me.XtraTabPageOpciones.Controls.Add(Me.GroupBox4)
        Me.XtraTabPageOpciones.Controls.Add(Me.GroupBox2)
        Me.XtraTabPageOpciones.Controls.Add(Me.GroupBox3)
        Me.XtraTabPageOpciones.Name = "XtraTabPageOpciones"
        Me.XtraTabPageOpciones.Size = New System.Drawing.Size(663, 395)
        Me.XtraTabPageOpciones.Text = "Opciones"
        '
        'GroupBox5
        '
        Me.GroupBox5.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox5.Controls.Add(Me.TPrefijoNuevasCuentasContables)
        Me.GroupBox5.Controls.Add(Me.Label17)
        Me.GroupBox5.Location = New System.Drawing.Point(17, 230)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(629, 65)
        Me.GroupBox5.TabIndex = 11
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Creación de cuentas contables al importar"
        '
        'TPrefijoNuevasCuentasContables
        '
        Me.TPrefijoNuevasCuentasContables.Location = New System.Drawing.Point(314, 26)
        Me.TPrefijoNuevasCuentasContables.Name = "TPrefijoNuevasCuentasContables"
        Me.TPrefijoNuevasCuentasContables.Size = New System.Drawing.Size(83, 21)
        Me.TPrefijoNuevasCuentasContables.TabIndex = 9
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(15, 29)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(281, 13)
        Me.Label17.TabIndex = 8
        Me.Label17.Text = "Se usará la descripción del apunte con el siguiente prefijo"
        '
        'GroupBox4
        '
        Me.GroupBox4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox4.Controls.Add(Me.ChUsarNumerosSerie)
        Me.GroupBox4.Controls.Add(Me.ChContable)
        Me.GroupBox4.Location = New System.Drawing.Point(17, 159)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(629, 65)
        Me.GroupBox4.TabIndex = 10
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Opciones de documentos"
        '
        'PanelTop
        '
        Me.PanelTop.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.PanelTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelTop.Location = New System.Drawing.Point(0, 25)
        Me.PanelTop.Name = "PanelTop"
        Me.PanelTop.Size = New System.Drawing.Size(665, 21)
        Me.PanelTop.TabIndex = 7
        '
        'SimpleButtonGenerarLicencia
        '
        Me.SimpleButtonGenerarLicencia.Location = New System.Drawing.Point(501, 17)
        Me.SimpleButtonGenerarLicencia.Name = "SimpleButtonGenerarLicencia"
        Me.SimpleButtonGenerarLicencia.Size = New System.Drawing.Size(130, 23)
        Me.SimpleButtonGenerarLicencia.TabIndex = 26
        Me.SimpleButtonGenerarLicencia.Text = "Generar nueva licencia"
        '
        'FConfiguracion
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(665, 466)
        Me.ControlBox = False
        Me.Controls.Add(Me.XtraTabC)
        Me.Controls.Add(Me.PanelTop)
        Me.Controls.Add(Me.ToolStrip1)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FConfiguracion"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Configuración de Docus OCR"
        Me.GrNexus.ResumeLayout(False)
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        CType(Me.TextEditSqlServerOk.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextEditSqlServerGuidLicenced.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextEditProductCode.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextEditEndUserName.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextEditEndUserCif.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextEditTenantName.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextEditTenantCif.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GrBBDD.ResumeLayout(False)
        Me.GrBBDD.PerformLayout()
        CType(Me.TextEditSqlServerGuid.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        CType(Me.XtraTabC, System.ComponentModel.ISupportInitialize).EndInit()
        Me.XtraTabC.ResumeLayout(False)
        Me.XtraTabPageConexion.ResumeLayout(False)
        Me.XtraTabPageOpciones.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        CType(Me.PanelTop, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GrNexus As System.Windows.Forms.GroupBox
    Friend WithEvents TPassword As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents TUsuario As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents TEmpresa As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents TSB_Aceptar As System.Windows.Forms.ToolStripButton
    Friend WithEvents TSB_Cancelar As System.Windows.Forms.ToolStripButton
    Friend WithEvents ChContable As System.Windows.Forms.CheckBox
    Friend WithEvents GrBBDD As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents TArtDefecto As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents TMilisegundos As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents ChReferenciaProveedor As System.Windows.Forms.CheckBox
    Friend WithEvents ChSolicitarPassword As System.Windows.Forms.CheckBox
    Friend WithEvents ChUsarNumerosSerie As System.Windows.Forms.CheckBox
    Friend WithEvents CheckSaveAsYaml As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents XtraTabC As DevExpress.XtraTab.XtraTabControl
    Friend WithEvents XtraTabPageOpciones As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents XtraTabPageConexion As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents PanelTop As DevExpress.XtraEditors.PanelControl
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents TPrefijoNuevasCuentasContables As System.Windows.Forms.TextBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents TSB_VerContrato As System.Windows.Forms.ToolStripButton
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents Label10 As Label


#Region "Gestión de licencias"
    Friend WithEvents BGetLicenceInfo As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents Label9 As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents TextBoxUlidLicencia As TextBox
    Friend WithEvents Label1 As Label
#End Region

    Friend WithEvents TextEditSqlServerOk As DevExpress.XtraEditors.TextEdit
    Friend WithEvents TextEditSqlServerGuidLicenced As DevExpress.XtraEditors.TextEdit
    Friend WithEvents TextEditProductCode As DevExpress.XtraEditors.TextEdit
    Friend WithEvents TextEditEndUserName As DevExpress.XtraEditors.TextEdit
    Friend WithEvents TextEditEndUserCif As DevExpress.XtraEditors.TextEdit
    Friend WithEvents TextEditTenantName As DevExpress.XtraEditors.TextEdit
    Friend WithEvents TextEditTenantCif As DevExpress.XtraEditors.TextEdit
    Friend WithEvents TextEditSqlServerGuid As DevExpress.XtraEditors.TextEdit
    Friend WithEvents BObtenerSqlServerGuid As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents LConectandoA3 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents SimpleButtonGenerarLicencia As DevExpress.XtraEditors.SimpleButton
End Class

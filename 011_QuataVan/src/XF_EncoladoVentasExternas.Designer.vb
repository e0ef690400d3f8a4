<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class XF_EncoladoVentasExternas
    Inherits DevExpress.XtraEditors.XtraForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(XF_EncoladoVentasExternas))
        Dim EditorButtonImageOptions1 As DevExpress.XtraEditors.Controls.EditorButtonImageOptions = New DevExpress.XtraEditors.Controls.EditorButtonImageOptions()
        Dim SerializableAppearanceObject1 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject2 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject3 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject4 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim EditorButtonImageOptions2 As DevExpress.XtraEditors.Controls.EditorButtonImageOptions = New DevExpress.XtraEditors.Controls.EditorButtonImageOptions()
        Dim SerializableAppearanceObject5 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject6 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject7 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject8 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Me.PanelTop = New DevExpress.XtraEditors.PanelControl()
        Me.BCerrar = New DevExpress.XtraEditors.SimpleButton()
        Me.XtraTabC = New DevExpress.XtraTab.XtraTabControl()
        Me.XtraTabPageDatos = New DevExpress.XtraTab.XtraTabPage()
        Me.CoVariante = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.LLVariante = New DevExpress.XtraEditors.LabelControl()
        Me.BFecha = New DevExpress.XtraEditors.SimpleButton()
        Me.TFecha = New DevExpress.XtraEditors.TextEdit()
        Me.LFecha = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl4 = New DevExpress.XtraEditors.LabelControl()
        Me.TextEdit1 = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl3 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl2 = New DevExpress.XtraEditors.LabelControl()
        Me.TPedido = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl1 = New DevExpress.XtraEditors.LabelControl()
        Me.BCancelar = New DevExpress.XtraEditors.SimpleButton()
        Me.LId = New DevExpress.XtraEditors.LabelControl()
        Me.LInfo = New DevExpress.XtraEditors.LabelControl()
        Me.ListDatos = New DevExpress.XtraEditors.ListBoxControl()
        Me.BEnviar = New DevExpress.XtraEditors.SimpleButton()
        Me.CoAplicador = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.LLEtiquetadora = New DevExpress.XtraEditors.LabelControl()
        Me.LNombreArticulo = New DevExpress.XtraEditors.LabelControl()
        Me.BArticulo = New DevExpress.XtraEditors.SimpleButton()
        Me.TArticulo = New DevExpress.XtraEditors.TextEdit()
        Me.LLArticulo = New DevExpress.XtraEditors.LabelControl()
        Me.TOrigen = New DevExpress.XtraEditors.TextEdit()
        Me.LLCodigo = New DevExpress.XtraEditors.LabelControl()
        Me.XtraTabPageSetup = New DevExpress.XtraTab.XtraTabPage()
        Me.GrSetup = New DevExpress.XtraEditors.GroupControl()
        Me.TUbicacion = New DevExpress.XtraEditors.TextEdit()
        Me.LUbicacion = New DevExpress.XtraEditors.LabelControl()
        Me.LPlantillaInfo = New DevExpress.XtraEditors.LabelControl()
        Me.TPlantillaGA = New DevExpress.XtraEditors.TextEdit()
        Me.LPlantillaGA = New DevExpress.XtraEditors.LabelControl()
        Me.BEditarSetup = New DevExpress.XtraEditors.SimpleButton()
        Me.XtraTabPageLog = New DevExpress.XtraTab.XtraTabPage()
        Me.ListLog = New DevExpress.XtraEditors.ListBoxControl()
        Me.PanelLog = New DevExpress.XtraEditors.PanelControl()
        Me.BLog = New DevExpress.XtraEditors.SimpleButton()
        Me.BLogCopiar = New DevExpress.XtraEditors.SimpleButton()
        Me.BLogVaciar = New DevExpress.XtraEditors.SimpleButton()
        CType(Me.PanelTop, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelTop.SuspendLayout()
        CType(Me.XtraTabC, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.XtraTabC.SuspendLayout()
        Me.XtraTabPageDatos.SuspendLayout()
        CType(Me.CoVariante.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TFecha.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextEdit1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TPedido.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ListDatos, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CoAplicador.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TArticulo.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TOrigen.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.XtraTabPageSetup.SuspendLayout()
        CType(Me.GrSetup, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GrSetup.SuspendLayout()
        CType(Me.TUbicacion.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TPlantillaGA.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.XtraTabPageLog.SuspendLayout()
        CType(Me.ListLog, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PanelLog, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelLog.SuspendLayout()
        Me.SuspendLayout()
        '
        'PanelTop
        '
        Me.PanelTop.Controls.Add(Me.BCerrar)
        Me.PanelTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelTop.Location = New System.Drawing.Point(0, 0)
        Me.PanelTop.Name = "PanelTop"
        Me.PanelTop.Size = New System.Drawing.Size(832, 69)
        Me.PanelTop.TabIndex = 1
        '
        'BCerrar
        '
        Me.BCerrar.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BCerrar.Appearance.Font = New System.Drawing.Font("Tahoma", 12.0!)
        Me.BCerrar.Appearance.Options.UseFont = True
        Me.BCerrar.ImageOptions.Image = CType(resources.GetObject("BCerrar.ImageOptions.Image"), System.Drawing.Image)
        Me.BCerrar.Location = New System.Drawing.Point(654, 12)
        Me.BCerrar.Name = "BCerrar"
        Me.BCerrar.Size = New System.Drawing.Size(166, 42)
        Me.BCerrar.TabIndex = 9
        Me.BCerrar.Text = "(F11) Cerrar"
        '
        'XtraTabC
        '
        Me.XtraTabC.Dock = System.Windows.Forms.DockStyle.Fill
        Me.XtraTabC.Location = New System.Drawing.Point(0, 69)
        Me.XtraTabC.Name = "XtraTabC"
        Me.XtraTabC.SelectedTabPage = Me.XtraTabPageDatos
        Me.XtraTabC.Size = New System.Drawing.Size(832, 557)
        Me.XtraTabC.TabIndex = 0
        Me.XtraTabC.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.XtraTabPageDatos, Me.XtraTabPageSetup, Me.XtraTabPageLog})
        '
        'XtraTabPageDatos
        '
        Me.XtraTabPageDatos.Controls.Add(Me.CoVariante)
        Me.XtraTabPageDatos.Controls.Add(Me.LLVariante)
        Me.XtraTabPageDatos.Controls.Add(Me.BFecha)
        Me.XtraTabPageDatos.Controls.Add(Me.TFecha)
        Me.XtraTabPageDatos.Controls.Add(Me.LFecha)
        Me.XtraTabPageDatos.Controls.Add(Me.LabelControl4)
        Me.XtraTabPageDatos.Controls.Add(Me.TextEdit1)
        Me.XtraTabPageDatos.Controls.Add(Me.LabelControl3)
        Me.XtraTabPageDatos.Controls.Add(Me.LabelControl2)
        Me.XtraTabPageDatos.Controls.Add(Me.TPedido)
        Me.XtraTabPageDatos.Controls.Add(Me.LabelControl1)
        Me.XtraTabPageDatos.Controls.Add(Me.BCancelar)
        Me.XtraTabPageDatos.Controls.Add(Me.LId)
        Me.XtraTabPageDatos.Controls.Add(Me.LInfo)
        Me.XtraTabPageDatos.Controls.Add(Me.ListDatos)
        Me.XtraTabPageDatos.Controls.Add(Me.BEnviar)
        Me.XtraTabPageDatos.Controls.Add(Me.CoAplicador)
        Me.XtraTabPageDatos.Controls.Add(Me.LLEtiquetadora)
        Me.XtraTabPageDatos.Controls.Add(Me.LNombreArticulo)
        Me.XtraTabPageDatos.Controls.Add(Me.BArticulo)
        Me.XtraTabPageDatos.Controls.Add(Me.TArticulo)
        Me.XtraTabPageDatos.Controls.Add(Me.LLArticulo)
        Me.XtraTabPageDatos.Controls.Add(Me.TOrigen)
        Me.XtraTabPageDatos.Controls.Add(Me.LLCodigo)
        Me.XtraTabPageDatos.Name = "XtraTabPageDatos"
        Me.XtraTabPageDatos.Size = New System.Drawing.Size(830, 532)
        Me.XtraTabPageDatos.Text = "ENVIO DE DATOS"
        '
        'CoVariante
        '
        Me.CoVariante.Location = New System.Drawing.Point(149, 163)
        Me.CoVariante.Name = "CoVariante"
        Me.CoVariante.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 14.0!, System.Drawing.FontStyle.Bold)
        Me.CoVariante.Properties.Appearance.Options.UseFont = True
        Me.CoVariante.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo, "", 60, True, True, False, EditorButtonImageOptions1, New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), SerializableAppearanceObject1, SerializableAppearanceObject2, SerializableAppearanceObject3, SerializableAppearanceObject4, "", Nothing, Nothing, DevExpress.Utils.ToolTipAnchor.Default)})
        Me.CoVariante.Properties.ButtonsStyle = DevExpress.XtraEditors.Controls.BorderStyles.UltraFlat
        Me.CoVariante.Size = New System.Drawing.Size(364, 30)
        Me.CoVariante.TabIndex = 22
        '
        'LLVariante
        '
        Me.LLVariante.Appearance.Font = New System.Drawing.Font("Tahoma", 12.0!)
        Me.LLVariante.Appearance.Options.UseFont = True
        Me.LLVariante.ImageAlignToText = DevExpress.XtraEditors.ImageAlignToText.RightCenter
        Me.LLVariante.ImageOptions.Alignment = System.Drawing.ContentAlignment.MiddleRight
        Me.LLVariante.ImageOptions.SvgImage = My.Resources.Resources.bo_category
        Me.LLVariante.Location = New System.Drawing.Point(29, 160)
        Me.LLVariante.Name = "LLVariante"
        Me.LLVariante.Size = New System.Drawing.Size(95, 36)
        Me.LLVariante.TabIndex = 21
        Me.LLVariante.Text = "Variante"
        '
        'BFecha
        '
        Me.BFecha.Location = New System.Drawing.Point(445, 205)
        Me.BFecha.Name = "BFecha"
        Me.BFecha.Size = New System.Drawing.Size(68, 33)
        Me.BFecha.TabIndex = 8
        Me.BFecha.Text = "..."
        '
        'TFecha
        '
        Me.TFecha.Location = New System.Drawing.Point(149, 207)
        Me.TFecha.Name = "TFecha"
        Me.TFecha.Properties.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TFecha.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 14.0!, System.Drawing.FontStyle.Bold)
        Me.TFecha.Properties.Appearance.Options.UseBackColor = True
        Me.TFecha.Properties.Appearance.Options.UseFont = True
        Me.TFecha.Size = New System.Drawing.Size(290, 30)
        Me.TFecha.TabIndex = 7
        '
        'LFecha
        '
        Me.LFecha.Appearance.Font = New System.Drawing.Font("Tahoma", 12.0!)
        Me.LFecha.Appearance.Options.UseFont = True
        Me.LFecha.ImageOptions.Alignment = System.Drawing.ContentAlignment.MiddleRight
        Me.LFecha.ImageOptions.Image = CType(resources.GetObject("LFecha.ImageOptions.Image"), System.Drawing.Image)
        Me.LFecha.Location = New System.Drawing.Point(29, 210)
        Me.LFecha.Name = "LFecha"
        Me.LFecha.Size = New System.Drawing.Size(100, 32)
        Me.LFecha.TabIndex = 6
        Me.LFecha.Text = "&Fecha            "
        '
        'LabelControl4
        '
        Me.LabelControl4.Appearance.Font = New System.Drawing.Font("Tahoma", 14.0!)
        Me.LabelControl4.Appearance.Options.UseFont = True
        Me.LabelControl4.Location = New System.Drawing.Point(445, 300)
        Me.LabelControl4.Name = "LabelControl4"
        Me.LabelControl4.Size = New System.Drawing.Size(83, 23)
        Me.LabelControl4.TabIndex = 14
        Me.LabelControl4.Text = "(opcional)"
        Me.LabelControl4.Visible = False
        '
        'TextEdit1
        '
        Me.TextEdit1.Location = New System.Drawing.Point(149, 297)
        Me.TextEdit1.Name = "TextEdit1"
        Me.TextEdit1.Properties.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.TextEdit1.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 14.0!, System.Drawing.FontStyle.Bold)
        Me.TextEdit1.Properties.Appearance.Options.UseBackColor = True
        Me.TextEdit1.Properties.Appearance.Options.UseFont = True
        Me.TextEdit1.Size = New System.Drawing.Size(290, 30)
        Me.TextEdit1.TabIndex = 13
        Me.TextEdit1.Visible = False
        '
        'LabelControl3
        '
        Me.LabelControl3.Appearance.Font = New System.Drawing.Font("Tahoma", 12.0!)
        Me.LabelControl3.Appearance.Options.UseFont = True
        Me.LabelControl3.ImageOptions.Alignment = System.Drawing.ContentAlignment.MiddleRight
        Me.LabelControl3.ImageOptions.Image = CType(resources.GetObject("LabelControl3.ImageOptions.Image"), System.Drawing.Image)
        Me.LabelControl3.Location = New System.Drawing.Point(29, 300)
        Me.LabelControl3.Name = "LabelControl3"
        Me.LabelControl3.Size = New System.Drawing.Size(98, 32)
        Me.LabelControl3.TabIndex = 12
        Me.LabelControl3.Text = "Cliente          "
        Me.LabelControl3.Visible = False
        '
        'LabelControl2
        '
        Me.LabelControl2.Appearance.Font = New System.Drawing.Font("Tahoma", 14.0!)
        Me.LabelControl2.Appearance.Options.UseFont = True
        Me.LabelControl2.Location = New System.Drawing.Point(445, 261)
        Me.LabelControl2.Name = "LabelControl2"
        Me.LabelControl2.Size = New System.Drawing.Size(83, 23)
        Me.LabelControl2.TabIndex = 11
        Me.LabelControl2.Text = "(opcional)"
        Me.LabelControl2.Visible = False
        '
        'TPedido
        '
        Me.TPedido.Location = New System.Drawing.Point(149, 258)
        Me.TPedido.Name = "TPedido"
        Me.TPedido.Properties.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.TPedido.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 14.0!, System.Drawing.FontStyle.Bold)
        Me.TPedido.Properties.Appearance.Options.UseBackColor = True
        Me.TPedido.Properties.Appearance.Options.UseFont = True
        Me.TPedido.Size = New System.Drawing.Size(290, 30)
        Me.TPedido.TabIndex = 10
        Me.TPedido.Visible = False
        '
        'LabelControl1
        '
        Me.LabelControl1.Appearance.Font = New System.Drawing.Font("Tahoma", 12.0!)
        Me.LabelControl1.Appearance.Options.UseFont = True
        Me.LabelControl1.ImageOptions.Alignment = System.Drawing.ContentAlignment.MiddleRight
        Me.LabelControl1.ImageOptions.Image = CType(resources.GetObject("LabelControl1.ImageOptions.Image"), System.Drawing.Image)
        Me.LabelControl1.Location = New System.Drawing.Point(29, 261)
        Me.LabelControl1.Name = "LabelControl1"
        Me.LabelControl1.Size = New System.Drawing.Size(98, 32)
        Me.LabelControl1.TabIndex = 9
        Me.LabelControl1.Text = "Pedido          "
        Me.LabelControl1.Visible = False
        '
        'BCancelar
        '
        Me.BCancelar.Appearance.Font = New System.Drawing.Font("Tahoma", 16.0!)
        Me.BCancelar.Appearance.Options.UseFont = True
        Me.BCancelar.ImageOptions.Image = CType(resources.GetObject("BCancelar.ImageOptions.Image"), System.Drawing.Image)
        Me.BCancelar.Location = New System.Drawing.Point(320, 404)
        Me.BCancelar.Name = "BCancelar"
        Me.BCancelar.Size = New System.Drawing.Size(193, 76)
        Me.BCancelar.TabIndex = 18
        Me.BCancelar.Text = "(Esc) Cancelar"
        '
        'LId
        '
        Me.LId.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LId.Appearance.Font = New System.Drawing.Font("Tahoma", 10.0!)
        Me.LId.Appearance.Options.UseFont = True
        Me.LId.Location = New System.Drawing.Point(643, 18)
        Me.LId.Name = "LId"
        Me.LId.Size = New System.Drawing.Size(12, 16)
        Me.LId.TabIndex = 11
        Me.LId.Text = "..."
        '
        'LInfo
        '
        Me.LInfo.Appearance.Font = New System.Drawing.Font("Tahoma", 14.0!)
        Me.LInfo.Appearance.Options.UseFont = True
        Me.LInfo.Location = New System.Drawing.Point(87, 486)
        Me.LInfo.Name = "LInfo"
        Me.LInfo.Size = New System.Drawing.Size(18, 23)
        Me.LInfo.TabIndex = 20
        Me.LInfo.Text = "..."
        '
        'ListDatos
        '
        Me.ListDatos.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListDatos.Appearance.Font = New System.Drawing.Font("Courier New", 12.0!)
        Me.ListDatos.Appearance.Options.UseFont = True
        Me.ListDatos.Location = New System.Drawing.Point(534, 93)
        Me.ListDatos.Name = "ListDatos"
        Me.ListDatos.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.ListDatos.Size = New System.Drawing.Size(263, 387)
        Me.ListDatos.TabIndex = 19
        '
        'BEnviar
        '
        Me.BEnviar.Appearance.Font = New System.Drawing.Font("Tahoma", 16.0!)
        Me.BEnviar.Appearance.Options.UseFont = True
        Me.BEnviar.Enabled = False
        Me.BEnviar.ImageOptions.Image = CType(resources.GetObject("BEnviar.ImageOptions.Image"), System.Drawing.Image)
        Me.BEnviar.Location = New System.Drawing.Point(29, 404)
        Me.BEnviar.Name = "BEnviar"
        Me.BEnviar.Size = New System.Drawing.Size(227, 76)
        Me.BEnviar.TabIndex = 17
        Me.BEnviar.Text = "(F3) Enviar datos"
        '
        'CoAplicador
        '
        Me.CoAplicador.Location = New System.Drawing.Point(149, 353)
        Me.CoAplicador.Name = "CoAplicador"
        Me.CoAplicador.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 14.0!, System.Drawing.FontStyle.Bold)
        Me.CoAplicador.Properties.Appearance.Options.UseFont = True
        Me.CoAplicador.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo, "", 60, True, True, False, EditorButtonImageOptions2, New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), SerializableAppearanceObject5, SerializableAppearanceObject6, SerializableAppearanceObject7, SerializableAppearanceObject8, "", Nothing, Nothing, DevExpress.Utils.ToolTipAnchor.Default)})
        Me.CoAplicador.Properties.ButtonsStyle = DevExpress.XtraEditors.Controls.BorderStyles.UltraFlat
        Me.CoAplicador.Size = New System.Drawing.Size(364, 30)
        Me.CoAplicador.TabIndex = 16
        '
        'LLEtiquetadora
        '
        Me.LLEtiquetadora.Appearance.Font = New System.Drawing.Font("Tahoma", 12.0!)
        Me.LLEtiquetadora.Appearance.Options.UseFont = True
        Me.LLEtiquetadora.ImageOptions.Alignment = System.Drawing.ContentAlignment.MiddleRight
        Me.LLEtiquetadora.ImageOptions.Image = CType(resources.GetObject("LLEtiquetadora.ImageOptions.Image"), System.Drawing.Image)
        Me.LLEtiquetadora.Location = New System.Drawing.Point(29, 353)
        Me.LLEtiquetadora.Name = "LLEtiquetadora"
        Me.LLEtiquetadora.Size = New System.Drawing.Size(107, 32)
        Me.LLEtiquetadora.TabIndex = 15
        Me.LLEtiquetadora.Text = "Aplicador        "
        '
        'LNombreArticulo
        '
        Me.LNombreArticulo.Appearance.Font = New System.Drawing.Font("Tahoma", 14.0!)
        Me.LNombreArticulo.Appearance.Options.UseFont = True
        Me.LNombreArticulo.Location = New System.Drawing.Point(149, 131)
        Me.LNombreArticulo.Name = "LNombreArticulo"
        Me.LNombreArticulo.Size = New System.Drawing.Size(18, 23)
        Me.LNombreArticulo.TabIndex = 5
        Me.LNombreArticulo.Text = "..."
        '
        'BArticulo
        '
        Me.BArticulo.Location = New System.Drawing.Point(445, 93)
        Me.BArticulo.Name = "BArticulo"
        Me.BArticulo.Size = New System.Drawing.Size(68, 33)
        Me.BArticulo.TabIndex = 4
        Me.BArticulo.Text = "..."
        '
        'TArticulo
        '
        Me.TArticulo.Location = New System.Drawing.Point(149, 95)
        Me.TArticulo.Name = "TArticulo"
        Me.TArticulo.Properties.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TArticulo.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 14.0!, System.Drawing.FontStyle.Bold)
        Me.TArticulo.Properties.Appearance.Options.UseBackColor = True
        Me.TArticulo.Properties.Appearance.Options.UseFont = True
        Me.TArticulo.Size = New System.Drawing.Size(290, 30)
        Me.TArticulo.TabIndex = 3
        '
        'LLArticulo
        '
        Me.LLArticulo.Appearance.Font = New System.Drawing.Font("Tahoma", 12.0!)
        Me.LLArticulo.Appearance.Options.UseFont = True
        Me.LLArticulo.ImageOptions.Alignment = System.Drawing.ContentAlignment.MiddleRight
        Me.LLArticulo.ImageOptions.Image = CType(resources.GetObject("LLArticulo.ImageOptions.Image"), System.Drawing.Image)
        Me.LLArticulo.Location = New System.Drawing.Point(29, 98)
        Me.LLArticulo.Name = "LLArticulo"
        Me.LLArticulo.Size = New System.Drawing.Size(100, 32)
        Me.LLArticulo.TabIndex = 2
        Me.LLArticulo.Text = "&Artículo         "
        '
        'TOrigen
        '
        Me.TOrigen.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TOrigen.Location = New System.Drawing.Point(149, 47)
        Me.TOrigen.Name = "TOrigen"
        Me.TOrigen.Properties.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TOrigen.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 14.0!, System.Drawing.FontStyle.Bold)
        Me.TOrigen.Properties.Appearance.Options.UseBackColor = True
        Me.TOrigen.Properties.Appearance.Options.UseFont = True
        Me.TOrigen.Size = New System.Drawing.Size(648, 30)
        Me.TOrigen.TabIndex = 1
        '
        'LLCodigo
        '
        Me.LLCodigo.Appearance.Font = New System.Drawing.Font("Tahoma", 12.0!)
        Me.LLCodigo.Appearance.Options.UseFont = True
        Me.LLCodigo.ImageOptions.Alignment = System.Drawing.ContentAlignment.MiddleRight
        Me.LLCodigo.ImageOptions.Image = CType(resources.GetObject("LLCodigo.ImageOptions.Image"), System.Drawing.Image)
        Me.LLCodigo.Location = New System.Drawing.Point(29, 47)
        Me.LLCodigo.Name = "LLCodigo"
        Me.LLCodigo.Size = New System.Drawing.Size(103, 32)
        Me.LLCodigo.TabIndex = 0
        Me.LLCodigo.Text = "&Origen           "
        '
        'XtraTabPageSetup
        '
        Me.XtraTabPageSetup.Controls.Add(Me.GrSetup)
        Me.XtraTabPageSetup.Controls.Add(Me.BEditarSetup)
        Me.XtraTabPageSetup.Name = "XtraTabPageSetup"
        Me.XtraTabPageSetup.Size = New System.Drawing.Size(830, 532)
        Me.XtraTabPageSetup.Text = "SETUP"
        '
        'GrSetup
        '
        Me.GrSetup.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GrSetup.Controls.Add(Me.TUbicacion)
        Me.GrSetup.Controls.Add(Me.LUbicacion)
        Me.GrSetup.Controls.Add(Me.LPlantillaInfo)
        Me.GrSetup.Controls.Add(Me.TPlantillaGA)
        Me.GrSetup.Controls.Add(Me.LPlantillaGA)
        Me.GrSetup.Enabled = False
        Me.GrSetup.Location = New System.Drawing.Point(28, 80)
        Me.GrSetup.Name = "GrSetup"
        Me.GrSetup.Size = New System.Drawing.Size(667, 374)
        Me.GrSetup.TabIndex = 4
        Me.GrSetup.Text = "Configuración"
        '
        'TUbicacion
        '
        Me.TUbicacion.Location = New System.Drawing.Point(256, 102)
        Me.TUbicacion.Name = "TUbicacion"
        Me.TUbicacion.Size = New System.Drawing.Size(195, 20)
        Me.TUbicacion.TabIndex = 4
        '
        'LUbicacion
        '
        Me.LUbicacion.Location = New System.Drawing.Point(37, 105)
        Me.LUbicacion.Name = "LUbicacion"
        Me.LUbicacion.Size = New System.Drawing.Size(213, 13)
        Me.LUbicacion.TabIndex = 3
        Me.LUbicacion.Text = "Ubicación a asignar a elementos escaneados"
        '
        'LPlantillaInfo
        '
        Me.LPlantillaInfo.Location = New System.Drawing.Point(473, 62)
        Me.LPlantillaInfo.Name = "LPlantillaInfo"
        Me.LPlantillaInfo.Size = New System.Drawing.Size(167, 13)
        Me.LPlantillaInfo.TabIndex = 2
        Me.LPlantillaInfo.Text = "(Parámetro:  StrGA_EncoladoVExt)"
        '
        'TPlantillaGA
        '
        Me.TPlantillaGA.Location = New System.Drawing.Point(256, 59)
        Me.TPlantillaGA.Name = "TPlantillaGA"
        Me.TPlantillaGA.Size = New System.Drawing.Size(195, 20)
        Me.TPlantillaGA.TabIndex = 1
        '
        'LPlantillaGA
        '
        Me.LPlantillaGA.Location = New System.Drawing.Point(37, 62)
        Me.LPlantillaGA.Name = "LPlantillaGA"
        Me.LPlantillaGA.Size = New System.Drawing.Size(164, 13)
        Me.LPlantillaGA.TabIndex = 0
        Me.LPlantillaGA.Text = "Plantilla del generador de archivos"
        '
        'BEditarSetup
        '
        Me.BEditarSetup.Location = New System.Drawing.Point(28, 29)
        Me.BEditarSetup.Name = "BEditarSetup"
        Me.BEditarSetup.Size = New System.Drawing.Size(124, 31)
        Me.BEditarSetup.TabIndex = 3
        Me.BEditarSetup.Text = "Editar setup"
        '
        'XtraTabPageLog
        '
        Me.XtraTabPageLog.Controls.Add(Me.ListLog)
        Me.XtraTabPageLog.Controls.Add(Me.PanelLog)
        Me.XtraTabPageLog.Name = "XtraTabPageLog"
        Me.XtraTabPageLog.Padding = New System.Windows.Forms.Padding(3)
        Me.XtraTabPageLog.Size = New System.Drawing.Size(830, 532)
        Me.XtraTabPageLog.Text = "LOG"
        '
        'ListLog
        '
        Me.ListLog.Appearance.Font = New System.Drawing.Font("Courier New", 12.0!)
        Me.ListLog.Appearance.Options.UseFont = True
        Me.ListLog.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ListLog.Location = New System.Drawing.Point(3, 56)
        Me.ListLog.Name = "ListLog"
        Me.ListLog.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.ListLog.Size = New System.Drawing.Size(824, 473)
        Me.ListLog.TabIndex = 1
        '
        'PanelLog
        '
        Me.PanelLog.Controls.Add(Me.BLog)
        Me.PanelLog.Controls.Add(Me.BLogCopiar)
        Me.PanelLog.Controls.Add(Me.BLogVaciar)
        Me.PanelLog.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelLog.Location = New System.Drawing.Point(3, 3)
        Me.PanelLog.Name = "PanelLog"
        Me.PanelLog.Size = New System.Drawing.Size(824, 53)
        Me.PanelLog.TabIndex = 0
        '
        'BLog
        '
        Me.BLog.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BLog.Appearance.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.BLog.Appearance.Options.UseFont = True
        Me.BLog.Location = New System.Drawing.Point(692, 5)
        Me.BLog.Name = "BLog"
        Me.BLog.Size = New System.Drawing.Size(127, 43)
        Me.BLog.TabIndex = 2
        Me.BLog.Text = "LOG HISTORICO"
        '
        'BLogCopiar
        '
        Me.BLogCopiar.Appearance.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.BLogCopiar.Appearance.Options.UseFont = True
        Me.BLogCopiar.Location = New System.Drawing.Point(141, 5)
        Me.BLogCopiar.Name = "BLogCopiar"
        Me.BLogCopiar.Size = New System.Drawing.Size(127, 43)
        Me.BLogCopiar.TabIndex = 1
        Me.BLogCopiar.Text = "COPIAR"
        Me.BLogCopiar.Visible = False
        '
        'BLogVaciar
        '
        Me.BLogVaciar.Appearance.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.BLogVaciar.Appearance.Options.UseFont = True
        Me.BLogVaciar.Location = New System.Drawing.Point(8, 5)
        Me.BLogVaciar.Name = "BLogVaciar"
        Me.BLogVaciar.Size = New System.Drawing.Size(127, 43)
        Me.BLogVaciar.TabIndex = 0
        Me.BLogVaciar.Text = "VACIAR LISTA"
        '
        'XF_EncoladoVentasExternas
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(832, 626)
        Me.Controls.Add(Me.XtraTabC)
        Me.Controls.Add(Me.PanelTop)
        Me.KeyPreview = True
        Me.Name = "XF_EncoladoVentasExternas"
        Me.Text = "ENVIO DE DATOS A BIZERBA"
        CType(Me.PanelTop, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelTop.ResumeLayout(False)
        CType(Me.XtraTabC, System.ComponentModel.ISupportInitialize).EndInit()
        Me.XtraTabC.ResumeLayout(False)
        Me.XtraTabPageDatos.ResumeLayout(False)
        Me.XtraTabPageDatos.PerformLayout()
        CType(Me.CoVariante.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TFecha.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextEdit1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TPedido.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ListDatos, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CoAplicador.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TArticulo.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TOrigen.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.XtraTabPageSetup.ResumeLayout(False)
        CType(Me.GrSetup, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GrSetup.ResumeLayout(False)
        Me.GrSetup.PerformLayout()
        CType(Me.TUbicacion.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TPlantillaGA.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.XtraTabPageLog.ResumeLayout(False)
        CType(Me.ListLog, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PanelLog, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelLog.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PanelTop As DevExpress.XtraEditors.PanelControl
    Friend WithEvents XtraTabC As DevExpress.XtraTab.XtraTabControl
    Friend WithEvents XtraTabPageDatos As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents XtraTabPageSetup As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents XtraTabPageLog As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents ListLog As DevExpress.XtraEditors.ListBoxControl
    Friend WithEvents PanelLog As DevExpress.XtraEditors.PanelControl
    Friend WithEvents BLog As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents BLogCopiar As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents BLogVaciar As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents TOrigen As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LLCodigo As DevExpress.XtraEditors.LabelControl
    Friend WithEvents ListDatos As DevExpress.XtraEditors.ListBoxControl
    Friend WithEvents BEnviar As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents CoAplicador As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents LLEtiquetadora As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LNombreArticulo As DevExpress.XtraEditors.LabelControl
    Friend WithEvents BArticulo As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents TArticulo As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LLArticulo As DevExpress.XtraEditors.LabelControl
    Friend WithEvents BCerrar As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents GrSetup As DevExpress.XtraEditors.GroupControl
    Friend WithEvents BEditarSetup As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents LPlantillaInfo As DevExpress.XtraEditors.LabelControl
    Friend WithEvents TPlantillaGA As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LPlantillaGA As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LInfo As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LId As DevExpress.XtraEditors.LabelControl
    Friend WithEvents TUbicacion As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LUbicacion As DevExpress.XtraEditors.LabelControl
    Friend WithEvents BCancelar As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents LabelControl2 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents TPedido As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelControl1 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl4 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents TextEdit1 As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelControl3 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents BFecha As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents TFecha As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LFecha As DevExpress.XtraEditors.LabelControl
    Friend WithEvents CoVariante As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents LLVariante As DevExpress.XtraEditors.LabelControl
End Class

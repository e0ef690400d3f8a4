Partial Class FPesajePalets
    Inherits System.Windows.Forms.Form

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FPesajePalets))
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
        Dim EditorButtonImageOptions3 As DevExpress.XtraEditors.Controls.EditorButtonImageOptions = New DevExpress.XtraEditors.Controls.EditorButtonImageOptions()
        Dim SerializableAppearanceObject9 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject10 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject11 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject12 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim EditorButtonImageOptions4 As DevExpress.XtraEditors.Controls.EditorButtonImageOptions = New DevExpress.XtraEditors.Controls.EditorButtonImageOptions()
        Dim SerializableAppearanceObject13 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject14 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject15 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject16 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim EditorButtonImageOptions5 As DevExpress.XtraEditors.Controls.EditorButtonImageOptions = New DevExpress.XtraEditors.Controls.EditorButtonImageOptions()
        Dim SerializableAppearanceObject17 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject18 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject19 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject20 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Me.PanelTop = New DevExpress.XtraEditors.PanelControl()
        Me.LID = New DevExpress.XtraEditors.LabelControl()
        Me.BCerrar = New DevExpress.XtraEditors.SimpleButton()
        Me.LInfoComEti = New System.Windows.Forms.Label()
        Me.TId = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl1 = New DevExpress.XtraEditors.LabelControl()
        Me.PanelVisor = New System.Windows.Forms.Panel()
        Me.LTaraPalet = New DevExpress.XtraEditors.LabelControl()
        Me.LTaraBarquetas = New DevExpress.XtraEditors.LabelControl()
        Me.LTaraCajas = New DevExpress.XtraEditors.LabelControl()
        Me.LInfoCom = New System.Windows.Forms.Label()
        Me.LPesoRecibido = New System.Windows.Forms.Label()
        Me.LLNeto = New System.Windows.Forms.Label()
        Me.LPesoNeto = New System.Windows.Forms.Label()
        Me.CoTara = New System.Windows.Forms.ComboBox()
        Me.LLTara = New System.Windows.Forms.Label()
        Me.BPesoBruto = New System.Windows.Forms.Button()
        Me.CoBasculas = New System.Windows.Forms.ComboBox()
        Me.lkg = New System.Windows.Forms.Label()
        Me.TPesoBruto = New System.Windows.Forms.TextBox()
        Me.TimerPeso = New System.Windows.Forms.Timer(Me.components)
        Me.PanelControl1 = New DevExpress.XtraEditors.PanelControl()
        Me.PanelControl3 = New DevExpress.XtraEditors.PanelControl()
        Me.BEditarLote = New DevExpress.XtraEditors.SimpleButton()
        Me.ListLotesPalet = New DevExpress.XtraEditors.ListBoxControl()
        Me.B2palets = New DevExpress.XtraEditors.SimpleButton()
        Me.B1palets = New DevExpress.XtraEditors.SimpleButton()
        Me.B0palets = New DevExpress.XtraEditors.SimpleButton()
        Me.BMenosPalets = New DevExpress.XtraEditors.SimpleButton()
        Me.BMasPalets = New DevExpress.XtraEditors.SimpleButton()
        Me.CoNPalets = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.LabelControl10 = New DevExpress.XtraEditors.LabelControl()
        Me.LTipoPaletNombre = New DevExpress.XtraEditors.LabelControl()
        Me.LTipoCajaNombre = New DevExpress.XtraEditors.LabelControl()
        Me.LTipoPalet = New DevExpress.XtraEditors.LabelControl()
        Me.LTipoCaja = New DevExpress.XtraEditors.LabelControl()
        Me.B0 = New DevExpress.XtraEditors.SimpleButton()
        Me.LFechaProduccion = New DevExpress.XtraEditors.LabelControl()
        Me.LLFechaProduccion = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl9 = New DevExpress.XtraEditors.LabelControl()
        Me.LTaraNetoTeorico = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl8 = New DevExpress.XtraEditors.LabelControl()
        Me.LLPesoBrutoTeorico = New DevExpress.XtraEditors.LabelControl()
        Me.BRepetirEtiqueta = New DevExpress.XtraEditors.SimpleButton()
        Me.BCliente = New DevExpress.XtraEditors.SimpleButton()
        Me.CoCliente = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.LCliente = New DevExpress.XtraEditors.LabelControl()
        Me.BLineaProduccion = New DevExpress.XtraEditors.SimpleButton()
        Me.CoLineaProduccion = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.LLineaProduccion = New DevExpress.XtraEditors.LabelControl()
        Me.BMenosUnidades = New DevExpress.XtraEditors.SimpleButton()
        Me.BMasUnidades = New DevExpress.XtraEditors.SimpleButton()
        Me.CoNUnidades = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.LabelControl7 = New DevExpress.XtraEditors.LabelControl()
        Me.BArticulo = New DevExpress.XtraEditors.SimpleButton()
        Me.BPedido = New DevExpress.XtraEditors.SimpleButton()
        Me.BCentro = New DevExpress.XtraEditors.SimpleButton()
        Me.BFechaEntrega = New DevExpress.XtraEditors.SimpleButton()
        Me.B72 = New DevExpress.XtraEditors.SimpleButton()
        Me.B48 = New DevExpress.XtraEditors.SimpleButton()
        Me.CoArticulo = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.CoPedido = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.TFechaEntrega = New DevExpress.XtraEditors.ButtonEdit()
        Me.LabelControl6 = New DevExpress.XtraEditors.LabelControl()
        Me.CoCentro = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.BMenosCajas = New DevExpress.XtraEditors.SimpleButton()
        Me.BMasCajas = New DevExpress.XtraEditors.SimpleButton()
        Me.CoNCajas = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.LabelControl5 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl4 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl3 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl2 = New DevExpress.XtraEditors.LabelControl()
        Me.BGrabar = New DevExpress.XtraEditors.SimpleButton()
        Me.LPesoBrutoTeorico = New DevExpress.XtraEditors.LabelControl()
        Me.LDesvPeso = New DevExpress.XtraEditors.LabelControl()
        Me.XtraTabC = New DevExpress.XtraTab.XtraTabControl()
        Me.XtraTabPageResumen = New DevExpress.XtraTab.XtraTabPage()
        Me.XtraTabPageDetalle = New DevExpress.XtraTab.XtraTabPage()
        Me.GridDetalle = New DevExpress.XtraGrid.GridControl()
        Me.GridView1 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.PanelTopDetalle = New DevExpress.XtraEditors.PanelControl()
        Me.BModificarID = New DevExpress.XtraEditors.SimpleButton()
        Me.XtraTabPageSetup = New DevExpress.XtraTab.XtraTabPage()
        Me.GroupControl1 = New DevExpress.XtraEditors.GroupControl()
        Me.ChComprobarExisteEncol = New DevExpress.XtraEditors.CheckEdit()
        Me.PanelTopSetup = New DevExpress.XtraEditors.PanelControl()
        Me.LabelControl12 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl11 = New DevExpress.XtraEditors.LabelControl()
        Me.StrEtiMulti = New StrTrazaCore.StrEtiquetado()
        Me.StrEti = New StrTrazaCore.StrEtiquetado()
        Me.XtraTabPageLog = New DevExpress.XtraTab.XtraTabPage()
        Me.ListLog = New DevExpress.XtraEditors.ListBoxControl()
        Me.PanelTopLog = New DevExpress.XtraEditors.PanelControl()
        CType(Me.PanelTop, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelTop.SuspendLayout()
        CType(Me.TId.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelVisor.SuspendLayout()
        CType(Me.PanelControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PanelControl3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelControl3.SuspendLayout()
        CType(Me.ListLotesPalet, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CoNPalets.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CoCliente.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CoLineaProduccion.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CoNUnidades.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CoArticulo.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CoPedido.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TFechaEntrega.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CoCentro.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CoNCajas.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.XtraTabC, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.XtraTabC.SuspendLayout()
        Me.XtraTabPageResumen.SuspendLayout()
        Me.XtraTabPageDetalle.SuspendLayout()
        CType(Me.GridDetalle, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PanelTopDetalle, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelTopDetalle.SuspendLayout()
        Me.XtraTabPageSetup.SuspendLayout()
        CType(Me.GroupControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupControl1.SuspendLayout()
        CType(Me.ChComprobarExisteEncol.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PanelTopSetup, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelTopSetup.SuspendLayout()
        Me.XtraTabPageLog.SuspendLayout()
        CType(Me.ListLog, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PanelTopLog, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PanelTop
        '
        Me.PanelTop.Controls.Add(Me.LID)
        Me.PanelTop.Controls.Add(Me.BCerrar)
        Me.PanelTop.Controls.Add(Me.LInfoComEti)
        Me.PanelTop.Controls.Add(Me.TId)
        Me.PanelTop.Controls.Add(Me.LabelControl1)
        Me.PanelTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelTop.Location = New System.Drawing.Point(0, 0)
        Me.PanelTop.Name = "PanelTop"
        Me.PanelTop.Size = New System.Drawing.Size(1031, 63)
        Me.PanelTop.TabIndex = 2
        '
        'LID
        '
        Me.LID.Appearance.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.LID.Appearance.Options.UseFont = True
        Me.LID.Location = New System.Drawing.Point(581, 23)
        Me.LID.Name = "LID"
        Me.LID.Size = New System.Drawing.Size(15, 19)
        Me.LID.TabIndex = 24
        Me.LID.Text = "..."
        '
        'BCerrar
        '
        Me.BCerrar.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BCerrar.Appearance.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Bold)
        Me.BCerrar.Appearance.Options.UseFont = True
        Me.BCerrar.ImageOptions.Image = CType(resources.GetObject("BCerrar.ImageOptions.Image"), System.Drawing.Image)
        Me.BCerrar.Location = New System.Drawing.Point(842, 7)
        Me.BCerrar.Name = "BCerrar"
        Me.BCerrar.Size = New System.Drawing.Size(177, 48)
        Me.BCerrar.TabIndex = 0
        Me.BCerrar.Text = "(F11)  CERRAR"
        '
        'LInfoComEti
        '
        Me.LInfoComEti.BackColor = System.Drawing.Color.Purple
        Me.LInfoComEti.Location = New System.Drawing.Point(28, 26)
        Me.LInfoComEti.Name = "LInfoComEti"
        Me.LInfoComEti.Size = New System.Drawing.Size(8, 8)
        Me.LInfoComEti.TabIndex = 23
        '
        'TId
        '
        Me.TId.Location = New System.Drawing.Point(171, 9)
        Me.TId.Name = "TId"
        Me.TId.Properties.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.TId.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 25.0!)
        Me.TId.Properties.Appearance.Options.UseBackColor = True
        Me.TId.Properties.Appearance.Options.UseFont = True
        Me.TId.Size = New System.Drawing.Size(401, 46)
        Me.TId.TabIndex = 5
        '
        'LabelControl1
        '
        Me.LabelControl1.Appearance.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.LabelControl1.Appearance.Options.UseFont = True
        Me.LabelControl1.Location = New System.Drawing.Point(67, 20)
        Me.LabelControl1.Name = "LabelControl1"
        Me.LabelControl1.Size = New System.Drawing.Size(80, 19)
        Me.LabelControl1.TabIndex = 4
        Me.LabelControl1.Text = "ID / SSCC"
        '
        'PanelVisor
        '
        Me.PanelVisor.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(239, Byte), Integer))
        Me.PanelVisor.Controls.Add(Me.LTaraPalet)
        Me.PanelVisor.Controls.Add(Me.LTaraBarquetas)
        Me.PanelVisor.Controls.Add(Me.LTaraCajas)
        Me.PanelVisor.Controls.Add(Me.LInfoCom)
        Me.PanelVisor.Controls.Add(Me.LPesoRecibido)
        Me.PanelVisor.Controls.Add(Me.LLNeto)
        Me.PanelVisor.Controls.Add(Me.LPesoNeto)
        Me.PanelVisor.Controls.Add(Me.CoTara)
        Me.PanelVisor.Controls.Add(Me.LLTara)
        Me.PanelVisor.Controls.Add(Me.BPesoBruto)
        Me.PanelVisor.Controls.Add(Me.CoBasculas)
        Me.PanelVisor.Controls.Add(Me.lkg)
        Me.PanelVisor.Controls.Add(Me.TPesoBruto)
        Me.PanelVisor.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelVisor.Location = New System.Drawing.Point(0, 63)
        Me.PanelVisor.Name = "PanelVisor"
        Me.PanelVisor.Size = New System.Drawing.Size(1031, 135)
        Me.PanelVisor.TabIndex = 27
        '
        'LTaraPalet
        '
        Me.LTaraPalet.Appearance.Font = New System.Drawing.Font("Tahoma", 12.0!)
        Me.LTaraPalet.Appearance.Options.UseFont = True
        Me.LTaraPalet.Location = New System.Drawing.Point(163, 7)
        Me.LTaraPalet.Name = "LTaraPalet"
        Me.LTaraPalet.Size = New System.Drawing.Size(77, 19)
        Me.LTaraPalet.TabIndex = 41
        Me.LTaraPalet.Text = "Tara palet:"
        '
        'LTaraBarquetas
        '
        Me.LTaraBarquetas.Appearance.Font = New System.Drawing.Font("Tahoma", 12.0!)
        Me.LTaraBarquetas.Appearance.Options.UseFont = True
        Me.LTaraBarquetas.Location = New System.Drawing.Point(591, 7)
        Me.LTaraBarquetas.Name = "LTaraBarquetas"
        Me.LTaraBarquetas.Size = New System.Drawing.Size(112, 19)
        Me.LTaraBarquetas.TabIndex = 40
        Me.LTaraBarquetas.Text = "Tara barquetas:"
        '
        'LTaraCajas
        '
        Me.LTaraCajas.Appearance.Font = New System.Drawing.Font("Tahoma", 12.0!)
        Me.LTaraCajas.Appearance.Options.UseFont = True
        Me.LTaraCajas.Location = New System.Drawing.Point(324, 7)
        Me.LTaraCajas.Name = "LTaraCajas"
        Me.LTaraCajas.Size = New System.Drawing.Size(78, 19)
        Me.LTaraCajas.TabIndex = 39
        Me.LTaraCajas.Text = "Tara cajas:"
        '
        'LInfoCom
        '
        Me.LInfoCom.AutoSize = True
        Me.LInfoCom.BackColor = System.Drawing.Color.Black
        Me.LInfoCom.Cursor = System.Windows.Forms.Cursors.Default
        Me.LInfoCom.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LInfoCom.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.LInfoCom.Location = New System.Drawing.Point(49, 110)
        Me.LInfoCom.Name = "LInfoCom"
        Me.LInfoCom.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LInfoCom.Size = New System.Drawing.Size(37, 13)
        Me.LInfoCom.TabIndex = 31
        Me.LInfoCom.Text = "COM1"
        '
        'LPesoRecibido
        '
        Me.LPesoRecibido.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.LPesoRecibido.Location = New System.Drawing.Point(35, 113)
        Me.LPesoRecibido.Name = "LPesoRecibido"
        Me.LPesoRecibido.Size = New System.Drawing.Size(8, 8)
        Me.LPesoRecibido.TabIndex = 21
        '
        'LLNeto
        '
        Me.LLNeto.AutoSize = True
        Me.LLNeto.BackColor = System.Drawing.Color.Black
        Me.LLNeto.Cursor = System.Windows.Forms.Cursors.Default
        Me.LLNeto.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LLNeto.ForeColor = System.Drawing.Color.Yellow
        Me.LLNeto.Location = New System.Drawing.Point(169, 98)
        Me.LLNeto.Name = "LLNeto"
        Me.LLNeto.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LLNeto.Size = New System.Drawing.Size(51, 17)
        Me.LLNeto.TabIndex = 29
        Me.LLNeto.Text = "NETO"
        '
        'LPesoNeto
        '
        Me.LPesoNeto.BackColor = System.Drawing.Color.Black
        Me.LPesoNeto.Cursor = System.Windows.Forms.Cursors.Default
        Me.LPesoNeto.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LPesoNeto.ForeColor = System.Drawing.Color.Lime
        Me.LPesoNeto.Location = New System.Drawing.Point(219, 89)
        Me.LPesoNeto.Name = "LPesoNeto"
        Me.LPesoNeto.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LPesoNeto.Size = New System.Drawing.Size(121, 34)
        Me.LPesoNeto.TabIndex = 30
        Me.LPesoNeto.Text = "13579.82"
        Me.LPesoNeto.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'CoTara
        '
        Me.CoTara.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.CoTara.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CoTara.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CoTara.ForeColor = System.Drawing.Color.Lime
        Me.CoTara.Location = New System.Drawing.Point(224, 50)
        Me.CoTara.Name = "CoTara"
        Me.CoTara.Size = New System.Drawing.Size(116, 37)
        Me.CoTara.TabIndex = 28
        Me.CoTara.Text = "0.00"
        '
        'LLTara
        '
        Me.LLTara.AutoSize = True
        Me.LLTara.BackColor = System.Drawing.Color.Black
        Me.LLTara.Cursor = System.Windows.Forms.Cursors.Default
        Me.LLTara.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LLTara.ForeColor = System.Drawing.Color.Yellow
        Me.LLTara.Location = New System.Drawing.Point(168, 60)
        Me.LLTara.Name = "LLTara"
        Me.LLTara.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LLTara.Size = New System.Drawing.Size(49, 17)
        Me.LLTara.TabIndex = 27
        Me.LLTara.Text = "TARA"
        '
        'BPesoBruto
        '
        Me.BPesoBruto.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.BPesoBruto.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BPesoBruto.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.BPesoBruto.Location = New System.Drawing.Point(35, 43)
        Me.BPesoBruto.Name = "BPesoBruto"
        Me.BPesoBruto.Size = New System.Drawing.Size(119, 62)
        Me.BPesoBruto.TabIndex = 22
        Me.BPesoBruto.Text = "Peso >"
        Me.BPesoBruto.UseVisualStyleBackColor = False
        '
        'CoBasculas
        '
        Me.CoBasculas.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CoBasculas.DropDownWidth = 200
        Me.CoBasculas.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CoBasculas.Location = New System.Drawing.Point(19, 5)
        Me.CoBasculas.Name = "CoBasculas"
        Me.CoBasculas.Size = New System.Drawing.Size(138, 24)
        Me.CoBasculas.TabIndex = 20
        '
        'lkg
        '
        Me.lkg.AutoSize = True
        Me.lkg.BackColor = System.Drawing.Color.Black
        Me.lkg.Cursor = System.Windows.Forms.Cursors.Default
        Me.lkg.Font = New System.Drawing.Font("Microsoft Sans Serif", 40.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lkg.ForeColor = System.Drawing.Color.Red
        Me.lkg.Location = New System.Drawing.Point(374, 50)
        Me.lkg.Name = "lkg"
        Me.lkg.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lkg.Size = New System.Drawing.Size(86, 63)
        Me.lkg.TabIndex = 23
        Me.lkg.Text = "kg"
        '
        'TPesoBruto
        '
        Me.TPesoBruto.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TPesoBruto.BackColor = System.Drawing.Color.Black
        Me.TPesoBruto.Font = New System.Drawing.Font("Microsoft Sans Serif", 60.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TPesoBruto.ForeColor = System.Drawing.Color.Red
        Me.TPesoBruto.Location = New System.Drawing.Point(19, 32)
        Me.TPesoBruto.Name = "TPesoBruto"
        Me.TPesoBruto.Size = New System.Drawing.Size(1001, 98)
        Me.TPesoBruto.TabIndex = 26
        Me.TPesoBruto.Text = "13579.82"
        Me.TPesoBruto.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TimerPeso
        '
        Me.TimerPeso.Interval = 300
        '
        'PanelControl1
        '
        Me.PanelControl1.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelControl1.Location = New System.Drawing.Point(0, 198)
        Me.PanelControl1.Name = "PanelControl1"
        Me.PanelControl1.Size = New System.Drawing.Size(1031, 10)
        Me.PanelControl1.TabIndex = 28
        '
        'PanelControl3
        '
        Me.PanelControl3.Controls.Add(Me.BEditarLote)
        Me.PanelControl3.Controls.Add(Me.ListLotesPalet)
        Me.PanelControl3.Controls.Add(Me.B2palets)
        Me.PanelControl3.Controls.Add(Me.B1palets)
        Me.PanelControl3.Controls.Add(Me.B0palets)
        Me.PanelControl3.Controls.Add(Me.BMenosPalets)
        Me.PanelControl3.Controls.Add(Me.BMasPalets)
        Me.PanelControl3.Controls.Add(Me.CoNPalets)
        Me.PanelControl3.Controls.Add(Me.LabelControl10)
        Me.PanelControl3.Controls.Add(Me.LTipoPaletNombre)
        Me.PanelControl3.Controls.Add(Me.LTipoCajaNombre)
        Me.PanelControl3.Controls.Add(Me.LTipoPalet)
        Me.PanelControl3.Controls.Add(Me.LTipoCaja)
        Me.PanelControl3.Controls.Add(Me.B0)
        Me.PanelControl3.Controls.Add(Me.LFechaProduccion)
        Me.PanelControl3.Controls.Add(Me.LLFechaProduccion)
        Me.PanelControl3.Controls.Add(Me.LabelControl9)
        Me.PanelControl3.Controls.Add(Me.LTaraNetoTeorico)
        Me.PanelControl3.Controls.Add(Me.LabelControl8)
        Me.PanelControl3.Controls.Add(Me.LLPesoBrutoTeorico)
        Me.PanelControl3.Controls.Add(Me.BRepetirEtiqueta)
        Me.PanelControl3.Controls.Add(Me.BCliente)
        Me.PanelControl3.Controls.Add(Me.CoCliente)
        Me.PanelControl3.Controls.Add(Me.LCliente)
        Me.PanelControl3.Controls.Add(Me.BLineaProduccion)
        Me.PanelControl3.Controls.Add(Me.CoLineaProduccion)
        Me.PanelControl3.Controls.Add(Me.LLineaProduccion)
        Me.PanelControl3.Controls.Add(Me.BMenosUnidades)
        Me.PanelControl3.Controls.Add(Me.BMasUnidades)
        Me.PanelControl3.Controls.Add(Me.CoNUnidades)
        Me.PanelControl3.Controls.Add(Me.LabelControl7)
        Me.PanelControl3.Controls.Add(Me.BArticulo)
        Me.PanelControl3.Controls.Add(Me.BPedido)
        Me.PanelControl3.Controls.Add(Me.BCentro)
        Me.PanelControl3.Controls.Add(Me.BFechaEntrega)
        Me.PanelControl3.Controls.Add(Me.B72)
        Me.PanelControl3.Controls.Add(Me.B48)
        Me.PanelControl3.Controls.Add(Me.CoArticulo)
        Me.PanelControl3.Controls.Add(Me.CoPedido)
        Me.PanelControl3.Controls.Add(Me.TFechaEntrega)
        Me.PanelControl3.Controls.Add(Me.LabelControl6)
        Me.PanelControl3.Controls.Add(Me.CoCentro)
        Me.PanelControl3.Controls.Add(Me.BMenosCajas)
        Me.PanelControl3.Controls.Add(Me.BMasCajas)
        Me.PanelControl3.Controls.Add(Me.CoNCajas)
        Me.PanelControl3.Controls.Add(Me.LabelControl5)
        Me.PanelControl3.Controls.Add(Me.LabelControl4)
        Me.PanelControl3.Controls.Add(Me.LabelControl3)
        Me.PanelControl3.Controls.Add(Me.LabelControl2)
        Me.PanelControl3.Controls.Add(Me.BGrabar)
        Me.PanelControl3.Controls.Add(Me.LPesoBrutoTeorico)
        Me.PanelControl3.Controls.Add(Me.LDesvPeso)
        Me.PanelControl3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelControl3.Location = New System.Drawing.Point(4, 4)
        Me.PanelControl3.Name = "PanelControl3"
        Me.PanelControl3.Size = New System.Drawing.Size(1021, 513)
        Me.PanelControl3.TabIndex = 29
        '
        'BEditarLote
        '
        Me.BEditarLote.Appearance.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.BEditarLote.Appearance.Options.UseFont = True
        Me.BEditarLote.Enabled = False
        Me.BEditarLote.ImageOptions.Location = DevExpress.XtraEditors.ImageLocation.TopCenter
        Me.BEditarLote.Location = New System.Drawing.Point(814, 205)
        Me.BEditarLote.Name = "BEditarLote"
        Me.BEditarLote.Size = New System.Drawing.Size(190, 26)
        Me.BEditarLote.TabIndex = 66
        Me.BEditarLote.Text = "Editar Lote"
        '
        'ListLotesPalet
        '
        Me.ListLotesPalet.Appearance.BorderColor = System.Drawing.Color.White
        Me.ListLotesPalet.Appearance.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListLotesPalet.Appearance.Options.UseBorderColor = True
        Me.ListLotesPalet.Appearance.Options.UseFont = True
        Me.ListLotesPalet.Location = New System.Drawing.Point(814, 96)
        Me.ListLotesPalet.Name = "ListLotesPalet"
        Me.ListLotesPalet.Size = New System.Drawing.Size(190, 110)
        Me.ListLotesPalet.TabIndex = 65
        Me.ListLotesPalet.TabStop = False
        '
        'B2palets
        '
        Me.B2palets.Appearance.Font = New System.Drawing.Font("Tahoma", 20.0!, System.Drawing.FontStyle.Bold)
        Me.B2palets.Appearance.Options.UseFont = True
        Me.B2palets.Enabled = False
        Me.B2palets.ImageOptions.Location = DevExpress.XtraEditors.ImageLocation.TopCenter
        Me.B2palets.Location = New System.Drawing.Point(573, 234)
        Me.B2palets.Name = "B2palets"
        Me.B2palets.Size = New System.Drawing.Size(56, 48)
        Me.B2palets.TabIndex = 58
        Me.B2palets.Text = "2"
        '
        'B1palets
        '
        Me.B1palets.Appearance.Font = New System.Drawing.Font("Tahoma", 20.0!, System.Drawing.FontStyle.Bold)
        Me.B1palets.Appearance.Options.UseFont = True
        Me.B1palets.Enabled = False
        Me.B1palets.ImageOptions.Location = DevExpress.XtraEditors.ImageLocation.TopCenter
        Me.B1palets.Location = New System.Drawing.Point(510, 234)
        Me.B1palets.Name = "B1palets"
        Me.B1palets.Size = New System.Drawing.Size(57, 48)
        Me.B1palets.TabIndex = 57
        Me.B1palets.Text = "1"
        '
        'B0palets
        '
        Me.B0palets.Appearance.Font = New System.Drawing.Font("Tahoma", 20.0!, System.Drawing.FontStyle.Bold)
        Me.B0palets.Appearance.Options.UseFont = True
        Me.B0palets.Enabled = False
        Me.B0palets.ImageOptions.Location = DevExpress.XtraEditors.ImageLocation.TopCenter
        Me.B0palets.Location = New System.Drawing.Point(448, 234)
        Me.B0palets.Name = "B0palets"
        Me.B0palets.Size = New System.Drawing.Size(57, 48)
        Me.B0palets.TabIndex = 56
        Me.B0palets.Text = "0"
        '
        'BMenosPalets
        '
        Me.BMenosPalets.Appearance.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Bold)
        Me.BMenosPalets.Appearance.Options.UseFont = True
        Me.BMenosPalets.Enabled = False
        Me.BMenosPalets.ImageOptions.Image = CType(resources.GetObject("BMenosPalets.ImageOptions.Image"), System.Drawing.Image)
        Me.BMenosPalets.ImageOptions.Location = DevExpress.XtraEditors.ImageLocation.TopCenter
        Me.BMenosPalets.Location = New System.Drawing.Point(386, 234)
        Me.BMenosPalets.Name = "BMenosPalets"
        Me.BMenosPalets.Size = New System.Drawing.Size(57, 48)
        Me.BMenosPalets.TabIndex = 55
        '
        'BMasPalets
        '
        Me.BMasPalets.Appearance.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Bold)
        Me.BMasPalets.Appearance.Options.UseFont = True
        Me.BMasPalets.Enabled = False
        Me.BMasPalets.ImageOptions.Image = CType(resources.GetObject("BMasPalets.ImageOptions.Image"), System.Drawing.Image)
        Me.BMasPalets.ImageOptions.Location = DevExpress.XtraEditors.ImageLocation.TopCenter
        Me.BMasPalets.Location = New System.Drawing.Point(324, 234)
        Me.BMasPalets.Name = "BMasPalets"
        Me.BMasPalets.Size = New System.Drawing.Size(57, 48)
        Me.BMasPalets.TabIndex = 54
        '
        'CoNPalets
        '
        Me.CoNPalets.EditValue = "1"
        Me.CoNPalets.Enabled = False
        Me.CoNPalets.Location = New System.Drawing.Point(212, 239)
        Me.CoNPalets.Name = "CoNPalets"
        Me.CoNPalets.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 20.0!)
        Me.CoNPalets.Properties.Appearance.Options.UseFont = True
        Me.CoNPalets.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.CoNPalets.Size = New System.Drawing.Size(106, 40)
        Me.CoNPalets.TabIndex = 53
        '
        'LabelControl10
        '
        Me.LabelControl10.Appearance.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.LabelControl10.Appearance.Options.UseFont = True
        Me.LabelControl10.Location = New System.Drawing.Point(50, 254)
        Me.LabelControl10.Name = "LabelControl10"
        Me.LabelControl10.Size = New System.Drawing.Size(95, 19)
        Me.LabelControl10.TabIndex = 52
        Me.LabelControl10.Text = "Nº PALETS:"
        '
        'LTipoPaletNombre
        '
        Me.LTipoPaletNombre.Appearance.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.LTipoPaletNombre.Appearance.Options.UseFont = True
        Me.LTipoPaletNombre.Location = New System.Drawing.Point(743, 245)
        Me.LTipoPaletNombre.Name = "LTipoPaletNombre"
        Me.LTipoPaletNombre.Size = New System.Drawing.Size(10, 19)
        Me.LTipoPaletNombre.TabIndex = 51
        Me.LTipoPaletNombre.Text = ".."
        '
        'LTipoCajaNombre
        '
        Me.LTipoCajaNombre.Appearance.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.LTipoCajaNombre.Appearance.Options.UseFont = True
        Me.LTipoCajaNombre.Location = New System.Drawing.Point(743, 291)
        Me.LTipoCajaNombre.Name = "LTipoCajaNombre"
        Me.LTipoCajaNombre.Size = New System.Drawing.Size(10, 19)
        Me.LTipoCajaNombre.TabIndex = 50
        Me.LTipoCajaNombre.Text = ".."
        '
        'LTipoPalet
        '
        Me.LTipoPalet.Appearance.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.LTipoPalet.Appearance.Options.UseFont = True
        Me.LTipoPalet.Location = New System.Drawing.Point(666, 245)
        Me.LTipoPalet.Name = "LTipoPalet"
        Me.LTipoPalet.Size = New System.Drawing.Size(10, 19)
        Me.LTipoPalet.TabIndex = 49
        Me.LTipoPalet.Text = ".."
        '
        'LTipoCaja
        '
        Me.LTipoCaja.Appearance.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.LTipoCaja.Appearance.Options.UseFont = True
        Me.LTipoCaja.Location = New System.Drawing.Point(666, 291)
        Me.LTipoCaja.Name = "LTipoCaja"
        Me.LTipoCaja.Size = New System.Drawing.Size(10, 19)
        Me.LTipoCaja.TabIndex = 48
        Me.LTipoCaja.Text = ".."
        '
        'B0
        '
        Me.B0.Appearance.Font = New System.Drawing.Font("Tahoma", 20.0!, System.Drawing.FontStyle.Bold)
        Me.B0.Appearance.Options.UseFont = True
        Me.B0.Enabled = False
        Me.B0.ImageOptions.Location = DevExpress.XtraEditors.ImageLocation.TopCenter
        Me.B0.Location = New System.Drawing.Point(573, 285)
        Me.B0.Name = "B0"
        Me.B0.Size = New System.Drawing.Size(56, 48)
        Me.B0.TabIndex = 47
        Me.B0.Text = "0"
        '
        'LFechaProduccion
        '
        Me.LFechaProduccion.Appearance.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.LFechaProduccion.Appearance.Options.UseFont = True
        Me.LFechaProduccion.Location = New System.Drawing.Point(814, 409)
        Me.LFechaProduccion.Name = "LFechaProduccion"
        Me.LFechaProduccion.Size = New System.Drawing.Size(15, 19)
        Me.LFechaProduccion.TabIndex = 46
        Me.LFechaProduccion.Text = "..."
        Me.LFechaProduccion.Visible = False
        '
        'LLFechaProduccion
        '
        Me.LLFechaProduccion.Appearance.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.LLFechaProduccion.Appearance.Options.UseFont = True
        Me.LLFechaProduccion.Location = New System.Drawing.Point(800, 388)
        Me.LLFechaProduccion.Name = "LLFechaProduccion"
        Me.LLFechaProduccion.Size = New System.Drawing.Size(146, 19)
        Me.LLFechaProduccion.TabIndex = 45
        Me.LLFechaProduccion.Text = "Fecha producción:"
        Me.LLFechaProduccion.Visible = False
        '
        'LabelControl9
        '
        Me.LabelControl9.Appearance.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.LabelControl9.Appearance.Options.UseFont = True
        Me.LabelControl9.Location = New System.Drawing.Point(814, 75)
        Me.LabelControl9.Name = "LabelControl9"
        Me.LabelControl9.Size = New System.Drawing.Size(50, 19)
        Me.LabelControl9.TabIndex = 42
        Me.LabelControl9.Text = "Lotes:"
        '
        'LTaraNetoTeorico
        '
        Me.LTaraNetoTeorico.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LTaraNetoTeorico.Appearance.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.LTaraNetoTeorico.Appearance.ForeColor = System.Drawing.Color.Gray
        Me.LTaraNetoTeorico.Appearance.Options.UseFont = True
        Me.LTaraNetoTeorico.Appearance.Options.UseForeColor = True
        Me.LTaraNetoTeorico.Location = New System.Drawing.Point(844, 4)
        Me.LTaraNetoTeorico.Name = "LTaraNetoTeorico"
        Me.LTaraNetoTeorico.Size = New System.Drawing.Size(55, 19)
        Me.LTaraNetoTeorico.TabIndex = 41
        Me.LTaraNetoTeorico.Text = "134,56"
        '
        'LabelControl8
        '
        Me.LabelControl8.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelControl8.Appearance.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.LabelControl8.Appearance.ForeColor = System.Drawing.Color.Gray
        Me.LabelControl8.Appearance.Options.UseFont = True
        Me.LabelControl8.Appearance.Options.UseForeColor = True
        Me.LabelControl8.Location = New System.Drawing.Point(642, 4)
        Me.LabelControl8.Name = "LabelControl8"
        Me.LabelControl8.Size = New System.Drawing.Size(181, 19)
        Me.LabelControl8.TabIndex = 40
        Me.LabelControl8.Text = "Teóricos: Tara +Neto:"
        '
        'LLPesoBrutoTeorico
        '
        Me.LLPesoBrutoTeorico.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LLPesoBrutoTeorico.Appearance.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.LLPesoBrutoTeorico.Appearance.ForeColor = System.Drawing.Color.Gray
        Me.LLPesoBrutoTeorico.Appearance.Options.UseFont = True
        Me.LLPesoBrutoTeorico.Appearance.Options.UseForeColor = True
        Me.LLPesoBrutoTeorico.Location = New System.Drawing.Point(642, 32)
        Me.LLPesoBrutoTeorico.Name = "LLPesoBrutoTeorico"
        Me.LLPesoBrutoTeorico.Size = New System.Drawing.Size(176, 19)
        Me.LLPesoBrutoTeorico.TabIndex = 38
        Me.LLPesoBrutoTeorico.Text = "* Total Bruto teórico:"
        '
        'BRepetirEtiqueta
        '
        Me.BRepetirEtiqueta.Appearance.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Bold)
        Me.BRepetirEtiqueta.Appearance.Options.UseFont = True
        Me.BRepetirEtiqueta.ImageOptions.Image = CType(resources.GetObject("BRepetirEtiqueta.ImageOptions.Image"), System.Drawing.Image)
        Me.BRepetirEtiqueta.Location = New System.Drawing.Point(591, 441)
        Me.BRepetirEtiqueta.Name = "BRepetirEtiqueta"
        Me.BRepetirEtiqueta.Size = New System.Drawing.Size(198, 48)
        Me.BRepetirEtiqueta.TabIndex = 36
        Me.BRepetirEtiqueta.Text = "REPETIR ETIQUETA"
        '
        'BCliente
        '
        Me.BCliente.Appearance.Font = New System.Drawing.Font("Tahoma", 20.0!, System.Drawing.FontStyle.Bold)
        Me.BCliente.Appearance.Options.UseFont = True
        Me.BCliente.Enabled = False
        Me.BCliente.ImageOptions.Location = DevExpress.XtraEditors.ImageLocation.TopCenter
        Me.BCliente.Location = New System.Drawing.Point(716, 59)
        Me.BCliente.Name = "BCliente"
        Me.BCliente.Size = New System.Drawing.Size(73, 40)
        Me.BCliente.TabIndex = 35
        Me.BCliente.Text = "..."
        '
        'CoCliente
        '
        Me.CoCliente.Enabled = False
        Me.CoCliente.Location = New System.Drawing.Point(212, 59)
        Me.CoCliente.Name = "CoCliente"
        Me.CoCliente.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 20.0!)
        Me.CoCliente.Properties.Appearance.Options.UseFont = True
        Me.CoCliente.Properties.AppearanceDropDown.Font = New System.Drawing.Font("Tahoma", 15.0!)
        Me.CoCliente.Properties.AppearanceDropDown.Options.UseFont = True
        Me.CoCliente.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo, "", 40, True, True, False, EditorButtonImageOptions1, New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), SerializableAppearanceObject1, SerializableAppearanceObject2, SerializableAppearanceObject3, SerializableAppearanceObject4, "", Nothing, Nothing, DevExpress.Utils.ToolTipAnchor.[Default])})
        Me.CoCliente.Size = New System.Drawing.Size(498, 40)
        Me.CoCliente.TabIndex = 34
        '
        'LCliente
        '
        Me.LCliente.Appearance.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.LCliente.Appearance.Options.UseFont = True
        Me.LCliente.Location = New System.Drawing.Point(50, 73)
        Me.LCliente.Name = "LCliente"
        Me.LCliente.Size = New System.Drawing.Size(76, 19)
        Me.LCliente.TabIndex = 33
        Me.LCliente.Text = "CLIENTE:"
        '
        'BLineaProduccion
        '
        Me.BLineaProduccion.Appearance.Font = New System.Drawing.Font("Tahoma", 20.0!, System.Drawing.FontStyle.Bold)
        Me.BLineaProduccion.Appearance.Options.UseFont = True
        Me.BLineaProduccion.ImageOptions.Location = DevExpress.XtraEditors.ImageLocation.TopCenter
        Me.BLineaProduccion.Location = New System.Drawing.Point(716, 390)
        Me.BLineaProduccion.Name = "BLineaProduccion"
        Me.BLineaProduccion.Size = New System.Drawing.Size(73, 40)
        Me.BLineaProduccion.TabIndex = 28
        Me.BLineaProduccion.Text = "..."
        '
        'CoLineaProduccion
        '
        Me.CoLineaProduccion.Location = New System.Drawing.Point(212, 390)
        Me.CoLineaProduccion.Name = "CoLineaProduccion"
        Me.CoLineaProduccion.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 20.0!)
        Me.CoLineaProduccion.Properties.Appearance.Options.UseFont = True
        Me.CoLineaProduccion.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.CoLineaProduccion.Size = New System.Drawing.Size(498, 40)
        Me.CoLineaProduccion.TabIndex = 27
        '
        'LLineaProduccion
        '
        Me.LLineaProduccion.Appearance.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.LLineaProduccion.Appearance.Options.UseFont = True
        Me.LLineaProduccion.Location = New System.Drawing.Point(50, 400)
        Me.LLineaProduccion.Name = "LLineaProduccion"
        Me.LLineaProduccion.Size = New System.Drawing.Size(149, 19)
        Me.LLineaProduccion.TabIndex = 26
        Me.LLineaProduccion.Text = "LINEA producción:"
        '
        'BMenosUnidades
        '
        Me.BMenosUnidades.Appearance.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Bold)
        Me.BMenosUnidades.Appearance.Options.UseFont = True
        Me.BMenosUnidades.ImageOptions.Image = CType(resources.GetObject("BMenosUnidades.ImageOptions.Image"), System.Drawing.Image)
        Me.BMenosUnidades.ImageOptions.Location = DevExpress.XtraEditors.ImageLocation.TopCenter
        Me.BMenosUnidades.Location = New System.Drawing.Point(386, 336)
        Me.BMenosUnidades.Name = "BMenosUnidades"
        Me.BMenosUnidades.Size = New System.Drawing.Size(57, 48)
        Me.BMenosUnidades.TabIndex = 25
        '
        'BMasUnidades
        '
        Me.BMasUnidades.Appearance.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Bold)
        Me.BMasUnidades.Appearance.Options.UseFont = True
        Me.BMasUnidades.ImageOptions.Image = CType(resources.GetObject("BMasUnidades.ImageOptions.Image"), System.Drawing.Image)
        Me.BMasUnidades.ImageOptions.Location = DevExpress.XtraEditors.ImageLocation.TopCenter
        Me.BMasUnidades.Location = New System.Drawing.Point(324, 336)
        Me.BMasUnidades.Name = "BMasUnidades"
        Me.BMasUnidades.Size = New System.Drawing.Size(57, 48)
        Me.BMasUnidades.TabIndex = 24
        '
        'CoNUnidades
        '
        Me.CoNUnidades.Location = New System.Drawing.Point(212, 341)
        Me.CoNUnidades.Name = "CoNUnidades"
        Me.CoNUnidades.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 20.0!)
        Me.CoNUnidades.Properties.Appearance.Options.UseFont = True
        Me.CoNUnidades.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.CoNUnidades.Size = New System.Drawing.Size(106, 40)
        Me.CoNUnidades.TabIndex = 23
        '
        'LabelControl7
        '
        Me.LabelControl7.Appearance.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.LabelControl7.Appearance.Options.UseFont = True
        Me.LabelControl7.Location = New System.Drawing.Point(50, 353)
        Me.LabelControl7.Name = "LabelControl7"
        Me.LabelControl7.Size = New System.Drawing.Size(119, 19)
        Me.LabelControl7.TabIndex = 22
        Me.LabelControl7.Text = "Nº UNIDADES:"
        '
        'BArticulo
        '
        Me.BArticulo.Appearance.Font = New System.Drawing.Font("Tahoma", 20.0!, System.Drawing.FontStyle.Bold)
        Me.BArticulo.Appearance.Options.UseFont = True
        Me.BArticulo.Enabled = False
        Me.BArticulo.ImageOptions.Location = DevExpress.XtraEditors.ImageLocation.TopCenter
        Me.BArticulo.Location = New System.Drawing.Point(716, 191)
        Me.BArticulo.Name = "BArticulo"
        Me.BArticulo.Size = New System.Drawing.Size(73, 40)
        Me.BArticulo.TabIndex = 21
        Me.BArticulo.Text = "..."
        '
        'BPedido
        '
        Me.BPedido.Appearance.Font = New System.Drawing.Font("Tahoma", 20.0!, System.Drawing.FontStyle.Bold)
        Me.BPedido.Appearance.Options.UseFont = True
        Me.BPedido.Enabled = False
        Me.BPedido.ImageOptions.Location = DevExpress.XtraEditors.ImageLocation.TopCenter
        Me.BPedido.Location = New System.Drawing.Point(716, 147)
        Me.BPedido.Name = "BPedido"
        Me.BPedido.Size = New System.Drawing.Size(73, 40)
        Me.BPedido.TabIndex = 20
        Me.BPedido.Text = "..."
        '
        'BCentro
        '
        Me.BCentro.Appearance.Font = New System.Drawing.Font("Tahoma", 20.0!, System.Drawing.FontStyle.Bold)
        Me.BCentro.Appearance.Options.UseFont = True
        Me.BCentro.Enabled = False
        Me.BCentro.ImageOptions.Location = DevExpress.XtraEditors.ImageLocation.TopCenter
        Me.BCentro.Location = New System.Drawing.Point(716, 103)
        Me.BCentro.Name = "BCentro"
        Me.BCentro.Size = New System.Drawing.Size(73, 40)
        Me.BCentro.TabIndex = 19
        Me.BCentro.Text = "..."
        '
        'BFechaEntrega
        '
        Me.BFechaEntrega.Appearance.Font = New System.Drawing.Font("Tahoma", 20.0!, System.Drawing.FontStyle.Bold)
        Me.BFechaEntrega.Appearance.Options.UseFont = True
        Me.BFechaEntrega.Enabled = False
        Me.BFechaEntrega.ImageOptions.Location = DevExpress.XtraEditors.ImageLocation.TopCenter
        Me.BFechaEntrega.Location = New System.Drawing.Point(530, 9)
        Me.BFechaEntrega.Name = "BFechaEntrega"
        Me.BFechaEntrega.Size = New System.Drawing.Size(77, 40)
        Me.BFechaEntrega.TabIndex = 18
        Me.BFechaEntrega.Text = "..."
        '
        'B72
        '
        Me.B72.Appearance.Font = New System.Drawing.Font("Tahoma", 20.0!, System.Drawing.FontStyle.Bold)
        Me.B72.Appearance.Options.UseFont = True
        Me.B72.Enabled = False
        Me.B72.ImageOptions.Location = DevExpress.XtraEditors.ImageLocation.TopCenter
        Me.B72.Location = New System.Drawing.Point(510, 285)
        Me.B72.Name = "B72"
        Me.B72.Size = New System.Drawing.Size(57, 48)
        Me.B72.TabIndex = 17
        Me.B72.Text = "72"
        '
        'B48
        '
        Me.B48.Appearance.Font = New System.Drawing.Font("Tahoma", 20.0!, System.Drawing.FontStyle.Bold)
        Me.B48.Appearance.Options.UseFont = True
        Me.B48.Enabled = False
        Me.B48.ImageOptions.Location = DevExpress.XtraEditors.ImageLocation.TopCenter
        Me.B48.Location = New System.Drawing.Point(448, 285)
        Me.B48.Name = "B48"
        Me.B48.Size = New System.Drawing.Size(57, 48)
        Me.B48.TabIndex = 16
        Me.B48.Text = "48"
        '
        'CoArticulo
        '
        Me.CoArticulo.Enabled = False
        Me.CoArticulo.Location = New System.Drawing.Point(212, 191)
        Me.CoArticulo.Name = "CoArticulo"
        Me.CoArticulo.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 20.0!)
        Me.CoArticulo.Properties.Appearance.Options.UseFont = True
        Me.CoArticulo.Properties.AppearanceDropDown.Font = New System.Drawing.Font("Tahoma", 15.0!)
        Me.CoArticulo.Properties.AppearanceDropDown.Options.UseFont = True
        Me.CoArticulo.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo, "", 40, True, True, False, EditorButtonImageOptions2, New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), SerializableAppearanceObject5, SerializableAppearanceObject6, SerializableAppearanceObject7, SerializableAppearanceObject8, "", Nothing, Nothing, DevExpress.Utils.ToolTipAnchor.[Default])})
        Me.CoArticulo.Size = New System.Drawing.Size(498, 40)
        Me.CoArticulo.TabIndex = 15
        '
        'CoPedido
        '
        Me.CoPedido.Enabled = False
        Me.CoPedido.Location = New System.Drawing.Point(212, 147)
        Me.CoPedido.Name = "CoPedido"
        Me.CoPedido.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 20.0!)
        Me.CoPedido.Properties.Appearance.Options.UseFont = True
        Me.CoPedido.Properties.AppearanceDropDown.Font = New System.Drawing.Font("Tahoma", 15.0!)
        Me.CoPedido.Properties.AppearanceDropDown.Options.UseFont = True
        Me.CoPedido.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo, "", 40, True, True, False, EditorButtonImageOptions3, New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), SerializableAppearanceObject9, SerializableAppearanceObject10, SerializableAppearanceObject11, SerializableAppearanceObject12, "", Nothing, Nothing, DevExpress.Utils.ToolTipAnchor.[Default])})
        Me.CoPedido.Size = New System.Drawing.Size(498, 40)
        Me.CoPedido.TabIndex = 14
        '
        'TFechaEntrega
        '
        Me.TFechaEntrega.Location = New System.Drawing.Point(212, 10)
        Me.TFechaEntrega.Name = "TFechaEntrega"
        Me.TFechaEntrega.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 20.0!)
        Me.TFechaEntrega.Properties.Appearance.Options.UseFont = True
        Me.TFechaEntrega.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Ellipsis, "", 30, True, True, False, EditorButtonImageOptions4, New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), SerializableAppearanceObject13, SerializableAppearanceObject14, SerializableAppearanceObject15, SerializableAppearanceObject16, "", Nothing, Nothing, DevExpress.Utils.ToolTipAnchor.[Default])})
        Me.TFechaEntrega.Size = New System.Drawing.Size(312, 40)
        Me.TFechaEntrega.TabIndex = 13
        '
        'LabelControl6
        '
        Me.LabelControl6.Appearance.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.LabelControl6.Appearance.Options.UseFont = True
        Me.LabelControl6.Location = New System.Drawing.Point(50, 161)
        Me.LabelControl6.Name = "LabelControl6"
        Me.LabelControl6.Size = New System.Drawing.Size(70, 19)
        Me.LabelControl6.TabIndex = 11
        Me.LabelControl6.Text = "PEDIDO:"
        '
        'CoCentro
        '
        Me.CoCentro.Enabled = False
        Me.CoCentro.Location = New System.Drawing.Point(212, 103)
        Me.CoCentro.Name = "CoCentro"
        Me.CoCentro.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 20.0!)
        Me.CoCentro.Properties.Appearance.Options.UseFont = True
        Me.CoCentro.Properties.AppearanceDropDown.Font = New System.Drawing.Font("Tahoma", 15.0!)
        Me.CoCentro.Properties.AppearanceDropDown.Options.UseFont = True
        Me.CoCentro.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo, "", 40, True, True, False, EditorButtonImageOptions5, New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), SerializableAppearanceObject17, SerializableAppearanceObject18, SerializableAppearanceObject19, SerializableAppearanceObject20, "", Nothing, Nothing, DevExpress.Utils.ToolTipAnchor.[Default])})
        Me.CoCentro.Size = New System.Drawing.Size(498, 40)
        Me.CoCentro.TabIndex = 10
        '
        'BMenosCajas
        '
        Me.BMenosCajas.Appearance.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Bold)
        Me.BMenosCajas.Appearance.Options.UseFont = True
        Me.BMenosCajas.Enabled = False
        Me.BMenosCajas.ImageOptions.Image = CType(resources.GetObject("BMenosCajas.ImageOptions.Image"), System.Drawing.Image)
        Me.BMenosCajas.ImageOptions.Location = DevExpress.XtraEditors.ImageLocation.TopCenter
        Me.BMenosCajas.Location = New System.Drawing.Point(386, 285)
        Me.BMenosCajas.Name = "BMenosCajas"
        Me.BMenosCajas.Size = New System.Drawing.Size(57, 48)
        Me.BMenosCajas.TabIndex = 9
        '
        'BMasCajas
        '
        Me.BMasCajas.Appearance.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Bold)
        Me.BMasCajas.Appearance.Options.UseFont = True
        Me.BMasCajas.Enabled = False
        Me.BMasCajas.ImageOptions.Image = CType(resources.GetObject("BMasCajas.ImageOptions.Image"), System.Drawing.Image)
        Me.BMasCajas.ImageOptions.Location = DevExpress.XtraEditors.ImageLocation.TopCenter
        Me.BMasCajas.Location = New System.Drawing.Point(324, 285)
        Me.BMasCajas.Name = "BMasCajas"
        Me.BMasCajas.Size = New System.Drawing.Size(57, 48)
        Me.BMasCajas.TabIndex = 8
        '
        'CoNCajas
        '
        Me.CoNCajas.Enabled = False
        Me.CoNCajas.Location = New System.Drawing.Point(212, 290)
        Me.CoNCajas.Name = "CoNCajas"
        Me.CoNCajas.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 20.0!)
        Me.CoNCajas.Properties.Appearance.Options.UseFont = True
        Me.CoNCajas.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.CoNCajas.Size = New System.Drawing.Size(106, 40)
        Me.CoNCajas.TabIndex = 7
        '
        'LabelControl5
        '
        Me.LabelControl5.Appearance.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.LabelControl5.Appearance.Options.UseFont = True
        Me.LabelControl5.Location = New System.Drawing.Point(53, 304)
        Me.LabelControl5.Name = "LabelControl5"
        Me.LabelControl5.Size = New System.Drawing.Size(85, 19)
        Me.LabelControl5.TabIndex = 6
        Me.LabelControl5.Text = "Nº CAJAS:"
        '
        'LabelControl4
        '
        Me.LabelControl4.Appearance.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.LabelControl4.Appearance.Options.UseFont = True
        Me.LabelControl4.Location = New System.Drawing.Point(50, 205)
        Me.LabelControl4.Name = "LabelControl4"
        Me.LabelControl4.Size = New System.Drawing.Size(92, 19)
        Me.LabelControl4.TabIndex = 5
        Me.LabelControl4.Text = "ARTICULO:"
        '
        'LabelControl3
        '
        Me.LabelControl3.Appearance.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.LabelControl3.Appearance.Options.UseFont = True
        Me.LabelControl3.Location = New System.Drawing.Point(50, 117)
        Me.LabelControl3.Name = "LabelControl3"
        Me.LabelControl3.Size = New System.Drawing.Size(120, 19)
        Me.LabelControl3.TabIndex = 4
        Me.LabelControl3.Text = "PLATAFORMA:"
        '
        'LabelControl2
        '
        Me.LabelControl2.Appearance.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.LabelControl2.Appearance.Options.UseFont = True
        Me.LabelControl2.Location = New System.Drawing.Point(52, 24)
        Me.LabelControl2.Name = "LabelControl2"
        Me.LabelControl2.Size = New System.Drawing.Size(144, 19)
        Me.LabelControl2.TabIndex = 3
        Me.LabelControl2.Text = "FECHA ENTREGA:"
        '
        'BGrabar
        '
        Me.BGrabar.Appearance.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Bold)
        Me.BGrabar.Appearance.Options.UseFont = True
        Me.BGrabar.ImageOptions.Image = CType(resources.GetObject("BGrabar.ImageOptions.Image"), System.Drawing.Image)
        Me.BGrabar.Location = New System.Drawing.Point(212, 441)
        Me.BGrabar.Name = "BGrabar"
        Me.BGrabar.Size = New System.Drawing.Size(296, 48)
        Me.BGrabar.TabIndex = 1
        Me.BGrabar.Text = "(F3)  GRABAR Y ETIQUETAR"
        '
        'LPesoBrutoTeorico
        '
        Me.LPesoBrutoTeorico.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LPesoBrutoTeorico.Appearance.Font = New System.Drawing.Font("Tahoma", 35.0!, System.Drawing.FontStyle.Bold)
        Me.LPesoBrutoTeorico.Appearance.ForeColor = System.Drawing.Color.Gray
        Me.LPesoBrutoTeorico.Appearance.Options.UseFont = True
        Me.LPesoBrutoTeorico.Appearance.Options.UseForeColor = True
        Me.LPesoBrutoTeorico.Location = New System.Drawing.Point(844, 17)
        Me.LPesoBrutoTeorico.Name = "LPesoBrutoTeorico"
        Me.LPesoBrutoTeorico.Size = New System.Drawing.Size(165, 57)
        Me.LPesoBrutoTeorico.TabIndex = 37
        Me.LPesoBrutoTeorico.Text = "888.88"
        '
        'LDesvPeso
        '
        Me.LDesvPeso.Appearance.Font = New System.Drawing.Font("Tahoma", 30.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LDesvPeso.Appearance.ForeColor = System.Drawing.Color.Gray
        Me.LDesvPeso.Appearance.Options.UseFont = True
        Me.LDesvPeso.Appearance.Options.UseForeColor = True
        Me.LDesvPeso.Location = New System.Drawing.Point(19, 441)
        Me.LDesvPeso.Name = "LDesvPeso"
        Me.LDesvPeso.Size = New System.Drawing.Size(98, 48)
        Me.LDesvPeso.TabIndex = 39
        Me.LDesvPeso.Text = "30%"
        '
        'XtraTabC
        '
        Me.XtraTabC.Appearance.Font = New System.Drawing.Font("Tahoma", 12.0!)
        Me.XtraTabC.Appearance.Options.UseFont = True
        Me.XtraTabC.AppearancePage.Header.Font = New System.Drawing.Font("Tahoma", 12.0!)
        Me.XtraTabC.AppearancePage.Header.Options.UseFont = True
        Me.XtraTabC.Dock = System.Windows.Forms.DockStyle.Fill
        Me.XtraTabC.Location = New System.Drawing.Point(0, 208)
        Me.XtraTabC.Name = "XtraTabC"
        Me.XtraTabC.SelectedTabPage = Me.XtraTabPageResumen
        Me.XtraTabC.Size = New System.Drawing.Size(1031, 552)
        Me.XtraTabC.TabIndex = 30
        Me.XtraTabC.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.XtraTabPageResumen, Me.XtraTabPageDetalle, Me.XtraTabPageSetup, Me.XtraTabPageLog})
        '
        'XtraTabPageResumen
        '
        Me.XtraTabPageResumen.Controls.Add(Me.PanelControl3)
        Me.XtraTabPageResumen.Name = "XtraTabPageResumen"
        Me.XtraTabPageResumen.Padding = New System.Windows.Forms.Padding(4)
        Me.XtraTabPageResumen.Size = New System.Drawing.Size(1029, 521)
        Me.XtraTabPageResumen.Text = "RESUMEN"
        '
        'XtraTabPageDetalle
        '
        Me.XtraTabPageDetalle.Controls.Add(Me.GridDetalle)
        Me.XtraTabPageDetalle.Controls.Add(Me.PanelTopDetalle)
        Me.XtraTabPageDetalle.Name = "XtraTabPageDetalle"
        Me.XtraTabPageDetalle.Padding = New System.Windows.Forms.Padding(4)
        Me.XtraTabPageDetalle.Size = New System.Drawing.Size(1029, 521)
        Me.XtraTabPageDetalle.Text = "DETALLE"
        '
        'GridDetalle
        '
        Me.GridDetalle.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridDetalle.Location = New System.Drawing.Point(4, 81)
        Me.GridDetalle.MainView = Me.GridView1
        Me.GridDetalle.Name = "GridDetalle"
        Me.GridDetalle.Size = New System.Drawing.Size(1021, 436)
        Me.GridDetalle.TabIndex = 8
        Me.GridDetalle.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridView1})
        '
        'GridView1
        '
        Me.GridView1.GridControl = Me.GridDetalle
        Me.GridView1.Name = "GridView1"
        Me.GridView1.OptionsBehavior.AllowAddRows = DevExpress.Utils.DefaultBoolean.[False]
        Me.GridView1.OptionsBehavior.AllowDeleteRows = DevExpress.Utils.DefaultBoolean.[False]
        Me.GridView1.OptionsBehavior.ReadOnly = True
        Me.GridView1.OptionsSelection.MultiSelect = True
        Me.GridView1.OptionsView.ColumnAutoWidth = False
        Me.GridView1.OptionsView.ShowFooter = True
        Me.GridView1.OptionsView.ShowGroupPanel = False
        Me.GridView1.VertScrollTipFieldName = "COD_FACTURA"
        '
        'PanelTopDetalle
        '
        Me.PanelTopDetalle.Controls.Add(Me.BModificarID)
        Me.PanelTopDetalle.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelTopDetalle.Location = New System.Drawing.Point(4, 4)
        Me.PanelTopDetalle.Name = "PanelTopDetalle"
        Me.PanelTopDetalle.Size = New System.Drawing.Size(1021, 77)
        Me.PanelTopDetalle.TabIndex = 0
        '
        'BModificarID
        '
        Me.BModificarID.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BModificarID.Appearance.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Bold)
        Me.BModificarID.Appearance.Options.UseFont = True
        Me.BModificarID.ImageOptions.SvgImage = Global.QuataVan.My.Resources.Resources.edit
        Me.BModificarID.Location = New System.Drawing.Point(26, 14)
        Me.BModificarID.Name = "BModificarID"
        Me.BModificarID.Size = New System.Drawing.Size(250, 48)
        Me.BModificarID.TabIndex = 1
        Me.BModificarID.Text = "MODIFICAR ID"
        '
        'XtraTabPageSetup
        '
        Me.XtraTabPageSetup.Controls.Add(Me.GroupControl1)
        Me.XtraTabPageSetup.Controls.Add(Me.PanelTopSetup)
        Me.XtraTabPageSetup.Name = "XtraTabPageSetup"
        Me.XtraTabPageSetup.Padding = New System.Windows.Forms.Padding(4)
        Me.XtraTabPageSetup.Size = New System.Drawing.Size(1029, 521)
        Me.XtraTabPageSetup.Text = "SETUP"
        '
        'GroupControl1
        '
        Me.GroupControl1.AppearanceCaption.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.GroupControl1.AppearanceCaption.Options.UseFont = True
        Me.GroupControl1.Controls.Add(Me.ChComprobarExisteEncol)
        Me.GroupControl1.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupControl1.Location = New System.Drawing.Point(4, 134)
        Me.GroupControl1.Name = "GroupControl1"
        Me.GroupControl1.Size = New System.Drawing.Size(1021, 92)
        Me.GroupControl1.TabIndex = 5
        Me.GroupControl1.Text = "COMPROBACIONES"
        '
        'ChComprobarExisteEncol
        '
        Me.ChComprobarExisteEncol.Location = New System.Drawing.Point(15, 30)
        Me.ChComprobarExisteEncol.Name = "ChComprobarExisteEncol"
        Me.ChComprobarExisteEncol.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChComprobarExisteEncol.Properties.Appearance.Options.UseFont = True
        Me.ChComprobarExisteEncol.Properties.AutoWidth = True
        Me.ChComprobarExisteEncol.Properties.Caption = "No permitir continuar si no existe el lote encolado"
        Me.ChComprobarExisteEncol.Size = New System.Drawing.Size(341, 22)
        Me.ChComprobarExisteEncol.TabIndex = 3
        Me.ChComprobarExisteEncol.ToolTip = "Parámetro: Foss_PreguntarLote"
        '
        'PanelTopSetup
        '
        Me.PanelTopSetup.Controls.Add(Me.LabelControl12)
        Me.PanelTopSetup.Controls.Add(Me.LabelControl11)
        Me.PanelTopSetup.Controls.Add(Me.StrEtiMulti)
        Me.PanelTopSetup.Controls.Add(Me.StrEti)
        Me.PanelTopSetup.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelTopSetup.Location = New System.Drawing.Point(4, 4)
        Me.PanelTopSetup.Name = "PanelTopSetup"
        Me.PanelTopSetup.Size = New System.Drawing.Size(1021, 130)
        Me.PanelTopSetup.TabIndex = 1
        '
        'LabelControl12
        '
        Me.LabelControl12.Appearance.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.LabelControl12.Appearance.Options.UseFont = True
        Me.LabelControl12.Location = New System.Drawing.Point(507, 15)
        Me.LabelControl12.Name = "LabelControl12"
        Me.LabelControl12.Size = New System.Drawing.Size(169, 19)
        Me.LabelControl12.TabIndex = 6
        Me.LabelControl12.Text = "Etiqueta MULTILOTE"
        '
        'LabelControl11
        '
        Me.LabelControl11.Appearance.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.LabelControl11.Appearance.Options.UseFont = True
        Me.LabelControl11.Location = New System.Drawing.Point(17, 15)
        Me.LabelControl11.Name = "LabelControl11"
        Me.LabelControl11.Size = New System.Drawing.Size(166, 19)
        Me.LabelControl11.TabIndex = 5
        Me.LabelControl11.Text = "Etiqueta MONOLOTE"
        '
        'StrEtiMulti
        '
        Me.StrEtiMulti.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.StrEtiMulti.Caption = "Etiqueta"
        Me.StrEtiMulti.CodigoEtiqueta = "..."
        Me.StrEtiMulti.Etiquetadora = 0
        Me.StrEtiMulti.Location = New System.Drawing.Point(507, 40)
        Me.StrEtiMulti.MinimumSize = New System.Drawing.Size(200, 38)
        Me.StrEtiMulti.Name = "StrEtiMulti"
        Me.StrEtiMulti.Size = New System.Drawing.Size(463, 85)
        Me.StrEtiMulti.TabIndex = 3
        '
        'StrEti
        '
        Me.StrEti.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.StrEti.Caption = "Etiqueta"
        Me.StrEti.CodigoEtiqueta = "..."
        Me.StrEti.Etiquetadora = 0
        Me.StrEti.Location = New System.Drawing.Point(14, 40)
        Me.StrEti.MinimumSize = New System.Drawing.Size(200, 38)
        Me.StrEti.Name = "StrEti"
        Me.StrEti.Size = New System.Drawing.Size(463, 85)
        Me.StrEti.TabIndex = 2
        '
        'XtraTabPageLog
        '
        Me.XtraTabPageLog.Controls.Add(Me.ListLog)
        Me.XtraTabPageLog.Controls.Add(Me.PanelTopLog)
        Me.XtraTabPageLog.Name = "XtraTabPageLog"
        Me.XtraTabPageLog.Padding = New System.Windows.Forms.Padding(4)
        Me.XtraTabPageLog.Size = New System.Drawing.Size(1029, 521)
        Me.XtraTabPageLog.Text = "LOG"
        '
        'ListLog
        '
        Me.ListLog.Appearance.Font = New System.Drawing.Font("Courier New", 12.0!)
        Me.ListLog.Appearance.Options.UseFont = True
        Me.ListLog.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ListLog.HorizontalScrollbar = True
        Me.ListLog.Location = New System.Drawing.Point(4, 81)
        Me.ListLog.Name = "ListLog"
        Me.ListLog.Size = New System.Drawing.Size(1021, 436)
        Me.ListLog.TabIndex = 2
        '
        'PanelTopLog
        '
        Me.PanelTopLog.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelTopLog.Location = New System.Drawing.Point(4, 4)
        Me.PanelTopLog.Name = "PanelTopLog"
        Me.PanelTopLog.Size = New System.Drawing.Size(1021, 77)
        Me.PanelTopLog.TabIndex = 1
        '
        'FPesajePalets
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1031, 760)
        Me.Controls.Add(Me.XtraTabC)
        Me.Controls.Add(Me.PanelControl1)
        Me.Controls.Add(Me.PanelVisor)
        Me.Controls.Add(Me.PanelTop)
        Me.KeyPreview = True
        Me.Name = "FPesajePalets"
        Me.Text = "Pesaje de palets"
        CType(Me.PanelTop, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelTop.ResumeLayout(False)
        Me.PanelTop.PerformLayout()
        CType(Me.TId.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelVisor.ResumeLayout(False)
        Me.PanelVisor.PerformLayout()
        CType(Me.PanelControl1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PanelControl3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelControl3.ResumeLayout(False)
        Me.PanelControl3.PerformLayout()
        CType(Me.ListLotesPalet, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CoNPalets.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CoCliente.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CoLineaProduccion.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CoNUnidades.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CoArticulo.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CoPedido.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TFechaEntrega.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CoCentro.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CoNCajas.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.XtraTabC, System.ComponentModel.ISupportInitialize).EndInit()
        Me.XtraTabC.ResumeLayout(False)
        Me.XtraTabPageResumen.ResumeLayout(False)
        Me.XtraTabPageDetalle.ResumeLayout(False)
        CType(Me.GridDetalle, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PanelTopDetalle, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelTopDetalle.ResumeLayout(False)
        Me.XtraTabPageSetup.ResumeLayout(False)
        CType(Me.GroupControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupControl1.ResumeLayout(False)
        Me.GroupControl1.PerformLayout()
        CType(Me.ChComprobarExisteEncol.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PanelTopSetup, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelTopSetup.ResumeLayout(False)
        Me.PanelTopSetup.PerformLayout()
        Me.XtraTabPageLog.ResumeLayout(False)
        CType(Me.ListLog, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PanelTopLog, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class

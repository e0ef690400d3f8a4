Partial Class FEncajado
    Inherits DevExpress.XtraEditors.XtraForm

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FEncajado))
        Me.PanelTop = New DevExpress.XtraEditors.PanelControl()
        Me.LEstadoRobot = New DevExpress.XtraEditors.LabelControl()
        Me.LRobotPaletizado = New DevExpress.XtraEditors.LabelControl()
        Me.LTiempo = New DevExpress.XtraEditors.LabelControl()
        Me.BRefrescar = New DevExpress.XtraEditors.SimpleButton()
        Me.LNLineaFinal = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl15 = New DevExpress.XtraEditors.LabelControl()
        Me.BParte = New DevExpress.XtraEditors.SimpleButton()
        Me.BInfo = New DevExpress.XtraEditors.SimpleButton()
        Me.CoLinea = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.LLLinea = New DevExpress.XtraEditors.LabelControl()
        Me.BCerrar = New DevExpress.XtraEditors.SimpleButton()
        Me.PanelEncajado = New DevExpress.XtraEditors.PanelControl()
        Me.PanelLote = New DevExpress.XtraEditors.PanelControl()
        Me.TLote = New System.Windows.Forms.TextBox()
        Me.BCambioRollo = New DevExpress.XtraEditors.SimpleButton()
        Me.BUltimoEncolado = New DevExpress.XtraEditors.SimpleButton()
        Me.LIdVariante = New DevExpress.XtraEditors.LabelControl()
        Me.Bkg = New DevExpress.XtraEditors.SimpleButton()
        Me.LkgPT = New DevExpress.XtraEditors.LabelControl()
        Me.LkgMP = New DevExpress.XtraEditors.LabelControl()
        Me.LIdLote = New DevExpress.XtraEditors.LabelControl()
        Me.LPLU = New DevExpress.XtraEditors.LabelControl()
        Me.LPvpEncolado = New DevExpress.XtraEditors.LabelControl()
        Me.LEncoladoStr = New DevExpress.XtraEditors.LabelControl()
        Me.ChConfirmarLoteAlGrabar = New DevExpress.XtraEditors.CheckEdit()
        Me.LNombreAplicador = New DevExpress.XtraEditors.LabelControl()
        Me.LEtiquetadora = New DevExpress.XtraEditors.LabelControl()
        Me.LLEtiquetadora = New DevExpress.XtraEditors.LabelControl()
        Me.BBuscarLote = New DevExpress.XtraEditors.SimpleButton()
        Me.TFechaEnvase = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl2 = New DevExpress.XtraEditors.LabelControl()
        Me.TEnfardado = New DevExpress.XtraEditors.TextEdit()
        Me.LEnfardado = New DevExpress.XtraEditors.LabelControl()
        Me.LLote = New DevExpress.XtraEditors.LabelControl()
        Me.LLEncoladoStr = New DevExpress.XtraEditors.LabelControl()
        Me.PanelPale = New DevExpress.XtraEditors.PanelControl()
        Me.LQr = New DevExpress.XtraEditors.LabelControl()
        Me.ListLotesPalet = New DevExpress.XtraEditors.ListBoxControl()
        Me.LPaletRobot2 = New DevExpress.XtraEditors.LabelControl()
        Me.LPaletStr = New DevExpress.XtraEditors.LabelControl()
        Me.LPaletRobot = New DevExpress.XtraEditors.LabelControl()
        Me.LLPaletRobot = New DevExpress.XtraEditors.LabelControl()
        Me.BFinalizarRobot = New DevExpress.XtraEditors.SimpleButton()
        Me.LLUltimoPalet = New DevExpress.XtraEditors.LabelControl()
        Me.LLPaletActualPteUds = New DevExpress.XtraEditors.LabelControl()
        Me.LLPaletActualPteCajas = New DevExpress.XtraEditors.LabelControl()
        Me.LInfoComEti = New System.Windows.Forms.Label()
        Me.LPaleUdPte = New DevExpress.XtraEditors.LabelControl()
        Me.LPaleUdProd = New DevExpress.XtraEditors.LabelControl()
        Me.ChConfirmarBarquetas = New DevExpress.XtraEditors.CheckEdit()
        Me.BMenos = New DevExpress.XtraEditors.SimpleButton()
        Me.BMas = New DevExpress.XtraEditors.SimpleButton()
        Me.LPaleUdTotal = New DevExpress.XtraEditors.LabelControl()
        Me.ChConfirmarCajas = New DevExpress.XtraEditors.CheckEdit()
        Me.BFinalizarPale = New DevExpress.XtraEditors.SimpleButton()
        Me.LLPaletActualPendientes = New DevExpress.XtraEditors.LabelControl()
        Me.LPaleCajasPte = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl23 = New DevExpress.XtraEditors.LabelControl()
        Me.LPaleCajasProd = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl25 = New DevExpress.XtraEditors.LabelControl()
        Me.LPaleCajasTotal = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl30 = New DevExpress.XtraEditors.LabelControl()
        Me.PanelPedido = New DevExpress.XtraEditors.PanelControl()
        Me.ChVerPedidosFinalizados = New DevExpress.XtraEditors.CheckEdit()
        Me.LFechaEntrega = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl1 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl3 = New DevExpress.XtraEditors.LabelControl()
        Me.BFinalizarPedido = New DevExpress.XtraEditors.SimpleButton()
        Me.BPedSiguiente = New DevExpress.XtraEditors.SimpleButton()
        Me.BPedAnterior = New DevExpress.XtraEditors.SimpleButton()
        Me.LPedDegloseCajas = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl14 = New DevExpress.XtraEditors.LabelControl()
        Me.LPedUdPte = New DevExpress.XtraEditors.LabelControl()
        Me.LPedUdTotal = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl45 = New DevExpress.XtraEditors.LabelControl()
        Me.LPedCajasTotal = New DevExpress.XtraEditors.LabelControl()
        Me.LPedTituloPalets = New DevExpress.XtraEditors.LabelControl()
        Me.LPedPales = New DevExpress.XtraEditors.LabelControl()
        Me.LPlataformaSiguiente = New DevExpress.XtraEditors.LabelControl()
        Me.LPedUdProd = New DevExpress.XtraEditors.LabelControl()
        Me.LNombrePlataformaSiguiente = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl11 = New DevExpress.XtraEditors.LabelControl()
        Me.LPedCajasPte = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl13 = New DevExpress.XtraEditors.LabelControl()
        Me.LPedCajasProd = New DevExpress.XtraEditors.LabelControl()
        Me.LNombrePlataforma = New DevExpress.XtraEditors.LabelControl()
        Me.LPlataforma = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl20 = New DevExpress.XtraEditors.LabelControl()
        Me.PanelOt = New DevExpress.XtraEditors.PanelControl()
        Me.LPvpCentro = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl6 = New DevExpress.XtraEditors.LabelControl()
        Me.BCambiarOT = New DevExpress.XtraEditors.SimpleButton()
        Me.LCajasPale = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl8 = New DevExpress.XtraEditors.LabelControl()
        Me.LUdsCaja = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl19 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl22 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl12 = New DevExpress.XtraEditors.LabelControl()
        Me.LOtUdPte = New DevExpress.XtraEditors.LabelControl()
        Me.LOtUdTotal = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl5 = New DevExpress.XtraEditors.LabelControl()
        Me.LOtCajasTotal = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl37 = New DevExpress.XtraEditors.LabelControl()
        Me.LOtPales = New DevExpress.XtraEditors.LabelControl()
        Me.LOTsiguiente = New DevExpress.XtraEditors.LabelControl()
        Me.LOT = New DevExpress.XtraEditors.LabelControl()
        Me.LOtUdProd = New DevExpress.XtraEditors.LabelControl()
        Me.LNombreArticuloSiguiente = New DevExpress.XtraEditors.LabelControl()
        Me.LCodArticuloSiguiente = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl9 = New DevExpress.XtraEditors.LabelControl()
        Me.LOtCajasPte = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl7 = New DevExpress.XtraEditors.LabelControl()
        Me.LOtCajasProd = New DevExpress.XtraEditors.LabelControl()
        Me.LNombreArticulo = New DevExpress.XtraEditors.LabelControl()
        Me.LCodArticulo = New DevExpress.XtraEditors.LabelControl()
        Me.LLOT = New DevExpress.XtraEditors.LabelControl()
        Me.PanelTopOrdenes = New DevExpress.XtraEditors.PanelControl()
        Me.BFinalizarOT = New DevExpress.XtraEditors.SimpleButton()
        Me.BVerDetalle = New DevExpress.XtraEditors.SimpleButton()
        Me.BActivarOTSeleccionada = New DevExpress.XtraEditors.SimpleButton()
        Me.BVolver = New DevExpress.XtraEditors.SimpleButton()
        Me.BSplitHorizontal = New DevExpress.XtraEditors.SimpleButton()
        Me.BCambiarOP = New DevExpress.XtraEditors.SimpleButton()
        Me.BRepetirEtiqueta = New DevExpress.XtraEditors.SimpleButton()
        Me.XtraTabC = New DevExpress.XtraTab.XtraTabControl()
        Me.XtraTabPageEncajado = New DevExpress.XtraTab.XtraTabPage()
        Me.XtraTabPageOT = New DevExpress.XtraTab.XtraTabPage()
        Me.SplitC = New DevExpress.XtraEditors.SplitContainerControl()
        Me.GridOts = New DevExpress.XtraGrid.GridControl()
        Me.GridView9 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.GridPalets = New DevExpress.XtraGrid.GridControl()
        Me.GridView1 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.PanelControl2 = New DevExpress.XtraEditors.PanelControl()
        Me.LRepetirEtiquetas = New DevExpress.XtraEditors.LabelControl()
        Me.XtraTabPageGrafico = New DevExpress.XtraTab.XtraTabPage()
        Me.SplitCGrafico = New DevExpress.XtraEditors.SplitContainerControl()
        Me.Pict1 = New System.Windows.Forms.PictureBox()
        Me.XtraTabPageTestigos = New DevExpress.XtraTab.XtraTabPage()
        Me.SplitCLotes = New DevExpress.XtraEditors.SplitContainerControl()
        Me.GridTestigos = New DevExpress.XtraGrid.GridControl()
        Me.GridView2 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.GridEncolados = New DevExpress.XtraGrid.GridControl()
        Me.GridView3 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.PanelControl3 = New DevExpress.XtraEditors.PanelControl()
        Me.LabelControl10 = New DevExpress.XtraEditors.LabelControl()
        Me.PanelControl1 = New DevExpress.XtraEditors.PanelControl()
        Me.LabelControl4 = New DevExpress.XtraEditors.LabelControl()
        Me.XtraTabPageLogPLC = New DevExpress.XtraTab.XtraTabPage()
        Me.LLog = New DevExpress.XtraEditors.ListBoxControl()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        CType(Me.PanelTop, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelTop.SuspendLayout()
        CType(Me.CoLinea.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PanelEncajado, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelEncajado.SuspendLayout()
        CType(Me.PanelLote, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelLote.SuspendLayout()
        CType(Me.ChConfirmarLoteAlGrabar.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TFechaEnvase.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TEnfardado.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PanelPale, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelPale.SuspendLayout()
        CType(Me.ListLotesPalet, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ChConfirmarBarquetas.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ChConfirmarCajas.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PanelPedido, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelPedido.SuspendLayout()
        CType(Me.ChVerPedidosFinalizados.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PanelOt, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelOt.SuspendLayout()
        CType(Me.PanelTopOrdenes, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelTopOrdenes.SuspendLayout()
        CType(Me.XtraTabC, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.XtraTabC.SuspendLayout()
        Me.XtraTabPageEncajado.SuspendLayout()
        Me.XtraTabPageOT.SuspendLayout()
        CType(Me.SplitC, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SplitC.Panel1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitC.Panel1.SuspendLayout()
        CType(Me.SplitC.Panel2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitC.Panel2.SuspendLayout()
        Me.SplitC.SuspendLayout()
        CType(Me.GridOts, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridPalets, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PanelControl2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelControl2.SuspendLayout()
        Me.XtraTabPageGrafico.SuspendLayout()
        CType(Me.SplitCGrafico, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SplitCGrafico.Panel1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitCGrafico.Panel1.SuspendLayout()
        CType(Me.SplitCGrafico.Panel2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitCGrafico.SuspendLayout()
        CType(Me.Pict1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.XtraTabPageTestigos.SuspendLayout()
        CType(Me.SplitCLotes, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SplitCLotes.Panel1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitCLotes.Panel1.SuspendLayout()
        CType(Me.SplitCLotes.Panel2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitCLotes.Panel2.SuspendLayout()
        Me.SplitCLotes.SuspendLayout()
        CType(Me.GridTestigos, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridEncolados, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PanelControl3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelControl3.SuspendLayout()
        CType(Me.PanelControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelControl1.SuspendLayout()
        Me.XtraTabPageLogPLC.SuspendLayout()
        CType(Me.LLog, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PanelTop
        '
        Me.PanelTop.Controls.Add(Me.LEstadoRobot)
        Me.PanelTop.Controls.Add(Me.LRobotPaletizado)
        Me.PanelTop.Controls.Add(Me.LTiempo)
        Me.PanelTop.Controls.Add(Me.BRefrescar)
        Me.PanelTop.Controls.Add(Me.LNLineaFinal)
        Me.PanelTop.Controls.Add(Me.LabelControl15)
        Me.PanelTop.Controls.Add(Me.BParte)
        Me.PanelTop.Controls.Add(Me.BInfo)
        Me.PanelTop.Controls.Add(Me.CoLinea)
        Me.PanelTop.Controls.Add(Me.LLLinea)
        Me.PanelTop.Controls.Add(Me.BCerrar)
        Me.PanelTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelTop.Location = New System.Drawing.Point(3, 3)
        Me.PanelTop.Name = "PanelTop"
        Me.PanelTop.Size = New System.Drawing.Size(1349, 82)
        Me.PanelTop.TabIndex = 2
        '
        'LEstadoRobot
        '
        Me.LEstadoRobot.Appearance.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.LEstadoRobot.Appearance.Options.UseFont = True
        Me.LEstadoRobot.Appearance.Options.UseTextOptions = True
        Me.LEstadoRobot.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.LEstadoRobot.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.LEstadoRobot.Location = New System.Drawing.Point(219, 10)
        Me.LEstadoRobot.Name = "LEstadoRobot"
        Me.LEstadoRobot.Size = New System.Drawing.Size(140, 25)
        Me.LEstadoRobot.TabIndex = 18
        Me.LEstadoRobot.Text = "ESTADO ROBOT"
        '
        'LRobotPaletizado
        '
        Me.LRobotPaletizado.Appearance.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.LRobotPaletizado.Appearance.Options.UseFont = True
        Me.LRobotPaletizado.Location = New System.Drawing.Point(78, 15)
        Me.LRobotPaletizado.Name = "LRobotPaletizado"
        Me.LRobotPaletizado.Size = New System.Drawing.Size(110, 16)
        Me.LRobotPaletizado.TabIndex = 17
        Me.LRobotPaletizado.Text = "Robot paletizado"
        '
        'LTiempo
        '
        Me.LTiempo.Appearance.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.LTiempo.Appearance.Options.UseFont = True
        Me.LTiempo.Location = New System.Drawing.Point(8, 63)
        Me.LTiempo.Name = "LTiempo"
        Me.LTiempo.Size = New System.Drawing.Size(12, 16)
        Me.LTiempo.TabIndex = 16
        Me.LTiempo.Text = "..."
        '
        'BRefrescar
        '
        Me.BRefrescar.Appearance.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Bold)
        Me.BRefrescar.Appearance.Options.UseFont = True
        Me.BRefrescar.ImageOptions.Image = CType(resources.GetObject("BRefrescar.ImageOptions.Image"), System.Drawing.Image)
        Me.BRefrescar.ImageOptions.ImageToTextAlignment = DevExpress.XtraEditors.ImageAlignToText.LeftCenter
        Me.BRefrescar.ImageOptions.Location = DevExpress.XtraEditors.ImageLocation.TopCenter
        Me.BRefrescar.Location = New System.Drawing.Point(6, 12)
        Me.BRefrescar.Name = "BRefrescar"
        Me.BRefrescar.Size = New System.Drawing.Size(57, 48)
        Me.BRefrescar.TabIndex = 15
        '
        'LNLineaFinal
        '
        Me.LNLineaFinal.Appearance.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.LNLineaFinal.Appearance.Options.UseFont = True
        Me.LNLineaFinal.Location = New System.Drawing.Point(666, 9)
        Me.LNLineaFinal.Name = "LNLineaFinal"
        Me.LNLineaFinal.Size = New System.Drawing.Size(15, 19)
        Me.LNLineaFinal.TabIndex = 10
        Me.LNLineaFinal.Text = "..."
        '
        'LabelControl15
        '
        Me.LabelControl15.Appearance.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.LabelControl15.Appearance.Options.UseFont = True
        Me.LabelControl15.Location = New System.Drawing.Point(449, 9)
        Me.LabelControl15.Name = "LabelControl15"
        Me.LabelControl15.Size = New System.Drawing.Size(208, 19)
        Me.LabelControl15.TabIndex = 9
        Me.LabelControl15.Text = "Nº Línea ETIQUETADORA"
        '
        'BParte
        '
        Me.BParte.Appearance.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Bold)
        Me.BParte.Appearance.Options.UseFont = True
        Me.BParte.ImageOptions.Image = CType(resources.GetObject("BParte.ImageOptions.Image"), System.Drawing.Image)
        Me.BParte.Location = New System.Drawing.Point(956, 12)
        Me.BParte.Name = "BParte"
        Me.BParte.Size = New System.Drawing.Size(117, 48)
        Me.BParte.TabIndex = 5
        Me.BParte.Text = "Parte"
        '
        'BInfo
        '
        Me.BInfo.Appearance.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Bold)
        Me.BInfo.Appearance.Options.UseFont = True
        Me.BInfo.ImageOptions.Image = CType(resources.GetObject("BInfo.ImageOptions.Image"), System.Drawing.Image)
        Me.BInfo.Location = New System.Drawing.Point(821, 12)
        Me.BInfo.Name = "BInfo"
        Me.BInfo.Size = New System.Drawing.Size(125, 48)
        Me.BInfo.TabIndex = 8
        Me.BInfo.Text = "Info línea"
        '
        'CoLinea
        '
        Me.CoLinea.Enabled = False
        Me.CoLinea.Location = New System.Drawing.Point(666, 34)
        Me.CoLinea.Name = "CoLinea"
        Me.CoLinea.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.CoLinea.Properties.Appearance.Options.UseFont = True
        Me.CoLinea.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.CoLinea.Size = New System.Drawing.Size(136, 26)
        Me.CoLinea.TabIndex = 6
        '
        'LLLinea
        '
        Me.LLLinea.Appearance.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.LLLinea.Appearance.Options.UseFont = True
        Me.LLLinea.Location = New System.Drawing.Point(449, 37)
        Me.LLLinea.Name = "LLLinea"
        Me.LLLinea.Size = New System.Drawing.Size(189, 19)
        Me.LLLinea.TabIndex = 5
        Me.LLLinea.Text = "Nº Línea PLANIFICADA"
        '
        'BCerrar
        '
        Me.BCerrar.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BCerrar.Appearance.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Bold)
        Me.BCerrar.Appearance.Options.UseFont = True
        Me.BCerrar.ImageOptions.Image = CType(resources.GetObject("BCerrar.ImageOptions.Image"), System.Drawing.Image)
        Me.BCerrar.Location = New System.Drawing.Point(1160, 12)
        Me.BCerrar.Name = "BCerrar"
        Me.BCerrar.Size = New System.Drawing.Size(177, 48)
        Me.BCerrar.TabIndex = 0
        Me.BCerrar.Text = "(F11)  CERRAR"
        '
        'PanelEncajado
        '
        Me.PanelEncajado.Controls.Add(Me.PanelLote)
        Me.PanelEncajado.Controls.Add(Me.PanelPale)
        Me.PanelEncajado.Controls.Add(Me.PanelPedido)
        Me.PanelEncajado.Controls.Add(Me.PanelOt)
        Me.PanelEncajado.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelEncajado.Location = New System.Drawing.Point(0, 0)
        Me.PanelEncajado.Name = "PanelEncajado"
        Me.PanelEncajado.Padding = New System.Windows.Forms.Padding(3)
        Me.PanelEncajado.Size = New System.Drawing.Size(1347, 589)
        Me.PanelEncajado.TabIndex = 3
        Me.PanelEncajado.Visible = False
        '
        'PanelLote
        '
        Me.PanelLote.Controls.Add(Me.TLote)
        Me.PanelLote.Controls.Add(Me.BCambioRollo)
        Me.PanelLote.Controls.Add(Me.BUltimoEncolado)
        Me.PanelLote.Controls.Add(Me.LIdVariante)
        Me.PanelLote.Controls.Add(Me.Bkg)
        Me.PanelLote.Controls.Add(Me.LkgPT)
        Me.PanelLote.Controls.Add(Me.LkgMP)
        Me.PanelLote.Controls.Add(Me.LIdLote)
        Me.PanelLote.Controls.Add(Me.LPLU)
        Me.PanelLote.Controls.Add(Me.LPvpEncolado)
        Me.PanelLote.Controls.Add(Me.LEncoladoStr)
        Me.PanelLote.Controls.Add(Me.ChConfirmarLoteAlGrabar)
        Me.PanelLote.Controls.Add(Me.LNombreAplicador)
        Me.PanelLote.Controls.Add(Me.LEtiquetadora)
        Me.PanelLote.Controls.Add(Me.LLEtiquetadora)
        Me.PanelLote.Controls.Add(Me.BBuscarLote)
        Me.PanelLote.Controls.Add(Me.TFechaEnvase)
        Me.PanelLote.Controls.Add(Me.LabelControl2)
        Me.PanelLote.Controls.Add(Me.TEnfardado)
        Me.PanelLote.Controls.Add(Me.LEnfardado)
        Me.PanelLote.Controls.Add(Me.LLote)
        Me.PanelLote.Controls.Add(Me.LLEncoladoStr)
        Me.PanelLote.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelLote.Location = New System.Drawing.Point(5, 512)
        Me.PanelLote.Name = "PanelLote"
        Me.PanelLote.Size = New System.Drawing.Size(1337, 73)
        Me.PanelLote.TabIndex = 3
        '
        'TLote
        '
        Me.TLote.AcceptsReturn = True
        Me.TLote.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TLote.Font = New System.Drawing.Font("Tahoma", 16.0!, System.Drawing.FontStyle.Bold)
        Me.TLote.Location = New System.Drawing.Point(243, 36)
        Me.TLote.Multiline = True
        Me.TLote.Name = "TLote"
        Me.TLote.Size = New System.Drawing.Size(189, 32)
        Me.TLote.TabIndex = 62
        '
        'BCambioRollo
        '
        Me.BCambioRollo.Appearance.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BCambioRollo.Appearance.Options.UseFont = True
        Me.BCambioRollo.ImageOptions.SvgImage = My.Resources.Resources.edit
        Me.BCambioRollo.Location = New System.Drawing.Point(938, 5)
        Me.BCambioRollo.Name = "BCambioRollo"
        Me.BCambioRollo.Size = New System.Drawing.Size(38, 36)
        Me.BCambioRollo.TabIndex = 61
        '
        'BUltimoEncolado
        '
        Me.BUltimoEncolado.Appearance.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Bold)
        Me.BUltimoEncolado.Appearance.Options.UseFont = True
        Me.BUltimoEncolado.ImageOptions.Location = DevExpress.XtraEditors.ImageLocation.TopCenter
        Me.BUltimoEncolado.Location = New System.Drawing.Point(801, 5)
        Me.BUltimoEncolado.Name = "BUltimoEncolado"
        Me.BUltimoEncolado.Size = New System.Drawing.Size(74, 24)
        Me.BUltimoEncolado.TabIndex = 60
        Me.BUltimoEncolado.Text = "ULTIMO"
        '
        'LIdVariante
        '
        Me.LIdVariante.Appearance.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.LIdVariante.Appearance.Options.UseFont = True
        Me.LIdVariante.Location = New System.Drawing.Point(445, 13)
        Me.LIdVariante.Name = "LIdVariante"
        Me.LIdVariante.Size = New System.Drawing.Size(15, 19)
        Me.LIdVariante.TabIndex = 59
        Me.LIdVariante.Text = "..."
        '
        'Bkg
        '
        Me.Bkg.Appearance.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.Bkg.Appearance.Options.UseFont = True
        Me.Bkg.ImageOptions.Image = CType(resources.GetObject("Bkg.ImageOptions.Image"), System.Drawing.Image)
        Me.Bkg.Location = New System.Drawing.Point(1032, 7)
        Me.Bkg.Name = "Bkg"
        Me.Bkg.Size = New System.Drawing.Size(60, 27)
        Me.Bkg.TabIndex = 58
        Me.Bkg.Text = "kg"
        '
        'LkgPT
        '
        Me.LkgPT.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.LkgPT.Appearance.Font = New System.Drawing.Font("Tahoma", 14.0!, System.Drawing.FontStyle.Bold)
        Me.LkgPT.Appearance.ForeColor = System.Drawing.Color.Maroon
        Me.LkgPT.Appearance.Options.UseBackColor = True
        Me.LkgPT.Appearance.Options.UseFont = True
        Me.LkgPT.Appearance.Options.UseForeColor = True
        Me.LkgPT.Location = New System.Drawing.Point(881, 39)
        Me.LkgPT.Name = "LkgPT"
        Me.LkgPT.Size = New System.Drawing.Size(12, 23)
        Me.LkgPT.TabIndex = 57
        Me.LkgPT.Text = ".."
        '
        'LkgMP
        '
        Me.LkgMP.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.LkgMP.Appearance.Font = New System.Drawing.Font("Tahoma", 14.0!, System.Drawing.FontStyle.Bold)
        Me.LkgMP.Appearance.ForeColor = System.Drawing.Color.Maroon
        Me.LkgMP.Appearance.Options.UseBackColor = True
        Me.LkgMP.Appearance.Options.UseFont = True
        Me.LkgMP.Appearance.Options.UseForeColor = True
        Me.LkgMP.Location = New System.Drawing.Point(881, 2)
        Me.LkgMP.Name = "LkgMP"
        Me.LkgMP.Size = New System.Drawing.Size(12, 23)
        Me.LkgMP.TabIndex = 56
        Me.LkgMP.Text = ".."
        '
        'LIdLote
        '
        Me.LIdLote.Appearance.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.LIdLote.Appearance.ForeColor = System.Drawing.Color.Silver
        Me.LIdLote.Appearance.Options.UseFont = True
        Me.LIdLote.Appearance.Options.UseForeColor = True
        Me.LIdLote.Location = New System.Drawing.Point(186, 44)
        Me.LIdLote.Name = "LIdLote"
        Me.LIdLote.Size = New System.Drawing.Size(15, 19)
        Me.LIdLote.TabIndex = 55
        Me.LIdLote.Text = "..."
        Me.LIdLote.Visible = False
        '
        'LPLU
        '
        Me.LPLU.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.LPLU.Appearance.Font = New System.Drawing.Font("Tahoma", 17.0!, System.Drawing.FontStyle.Bold)
        Me.LPLU.Appearance.ForeColor = System.Drawing.Color.Maroon
        Me.LPLU.Appearance.Options.UseBackColor = True
        Me.LPLU.Appearance.Options.UseFont = True
        Me.LPLU.Appearance.Options.UseForeColor = True
        Me.LPLU.Location = New System.Drawing.Point(1106, 7)
        Me.LPLU.Name = "LPLU"
        Me.LPLU.Size = New System.Drawing.Size(45, 28)
        Me.LPLU.TabIndex = 54
        Me.LPLU.Text = "PLU"
        Me.LPLU.Visible = False
        '
        'LPvpEncolado
        '
        Me.LPvpEncolado.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.LPvpEncolado.Appearance.Font = New System.Drawing.Font("Tahoma", 17.0!, System.Drawing.FontStyle.Bold)
        Me.LPvpEncolado.Appearance.ForeColor = System.Drawing.Color.Maroon
        Me.LPvpEncolado.Appearance.Options.UseBackColor = True
        Me.LPvpEncolado.Appearance.Options.UseFont = True
        Me.LPvpEncolado.Appearance.Options.UseForeColor = True
        Me.LPvpEncolado.Location = New System.Drawing.Point(1197, 7)
        Me.LPvpEncolado.Name = "LPvpEncolado"
        Me.LPvpEncolado.Size = New System.Drawing.Size(46, 28)
        Me.LPvpEncolado.TabIndex = 53
        Me.LPvpEncolado.Text = "PVP"
        Me.LPvpEncolado.Visible = False
        '
        'LEncoladoStr
        '
        Me.LEncoladoStr.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.LEncoladoStr.Appearance.Font = New System.Drawing.Font("Tahoma", 17.0!, System.Drawing.FontStyle.Bold)
        Me.LEncoladoStr.Appearance.ForeColor = System.Drawing.Color.Maroon
        Me.LEncoladoStr.Appearance.Options.UseBackColor = True
        Me.LEncoladoStr.Appearance.Options.UseFont = True
        Me.LEncoladoStr.Appearance.Options.UseForeColor = True
        Me.LEncoladoStr.Location = New System.Drawing.Point(730, 3)
        Me.LEncoladoStr.Name = "LEncoladoStr"
        Me.LEncoladoStr.Size = New System.Drawing.Size(15, 28)
        Me.LEncoladoStr.TabIndex = 52
        Me.LEncoladoStr.Text = "0"
        Me.LEncoladoStr.Visible = False
        '
        'ChConfirmarLoteAlGrabar
        '
        Me.ChConfirmarLoteAlGrabar.Location = New System.Drawing.Point(1032, 52)
        Me.ChConfirmarLoteAlGrabar.Name = "ChConfirmarLoteAlGrabar"
        Me.ChConfirmarLoteAlGrabar.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.ChConfirmarLoteAlGrabar.Properties.Appearance.Options.UseFont = True
        Me.ChConfirmarLoteAlGrabar.Properties.Caption = "Confirmar LOTE y FECHA al grabar"
        Me.ChConfirmarLoteAlGrabar.Size = New System.Drawing.Size(219, 20)
        Me.ChConfirmarLoteAlGrabar.TabIndex = 34
        '
        'LNombreAplicador
        '
        Me.LNombreAplicador.Appearance.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.LNombreAplicador.Appearance.Options.UseFont = True
        Me.LNombreAplicador.Location = New System.Drawing.Point(294, 11)
        Me.LNombreAplicador.Name = "LNombreAplicador"
        Me.LNombreAplicador.Size = New System.Drawing.Size(15, 19)
        Me.LNombreAplicador.TabIndex = 33
        Me.LNombreAplicador.Text = "..."
        '
        'LEtiquetadora
        '
        Me.LEtiquetadora.Appearance.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.LEtiquetadora.Appearance.Options.UseFont = True
        Me.LEtiquetadora.Location = New System.Drawing.Point(243, 11)
        Me.LEtiquetadora.Name = "LEtiquetadora"
        Me.LEtiquetadora.Size = New System.Drawing.Size(15, 19)
        Me.LEtiquetadora.TabIndex = 32
        Me.LEtiquetadora.Text = "..."
        '
        'LLEtiquetadora
        '
        Me.LLEtiquetadora.Appearance.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.LLEtiquetadora.Appearance.Options.UseFont = True
        Me.LLEtiquetadora.Location = New System.Drawing.Point(125, 11)
        Me.LLEtiquetadora.Name = "LLEtiquetadora"
        Me.LLEtiquetadora.Size = New System.Drawing.Size(106, 19)
        Me.LLEtiquetadora.TabIndex = 31
        Me.LLEtiquetadora.Text = "Etiquetadora"
        '
        'BBuscarLote
        '
        Me.BBuscarLote.Appearance.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Bold)
        Me.BBuscarLote.Appearance.Options.UseFont = True
        Me.BBuscarLote.Appearance.Options.UseTextOptions = True
        Me.BBuscarLote.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.BBuscarLote.ImageOptions.Location = DevExpress.XtraEditors.ImageLocation.TopCenter
        Me.BBuscarLote.Location = New System.Drawing.Point(3, 7)
        Me.BBuscarLote.Name = "BBuscarLote"
        Me.BBuscarLote.Size = New System.Drawing.Size(116, 61)
        Me.BBuscarLote.TabIndex = 30
        Me.BBuscarLote.Text = "Nuevo envío etiquetadora"
        '
        'TFechaEnvase
        '
        Me.TFechaEnvase.Location = New System.Drawing.Point(560, 36)
        Me.TFechaEnvase.Name = "TFechaEnvase"
        Me.TFechaEnvase.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 16.0!, System.Drawing.FontStyle.Bold)
        Me.TFechaEnvase.Properties.Appearance.Options.UseFont = True
        Me.TFechaEnvase.Properties.MaxLength = 10
        Me.TFechaEnvase.Size = New System.Drawing.Size(147, 32)
        Me.TFechaEnvase.TabIndex = 11
        '
        'LabelControl2
        '
        Me.LabelControl2.Appearance.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.LabelControl2.Appearance.Options.UseFont = True
        Me.LabelControl2.Location = New System.Drawing.Point(445, 42)
        Me.LabelControl2.Name = "LabelControl2"
        Me.LabelControl2.Size = New System.Drawing.Size(109, 19)
        Me.LabelControl2.TabIndex = 10
        Me.LabelControl2.Text = "Fecha envase"
        '
        'TEnfardado
        '
        Me.TEnfardado.Location = New System.Drawing.Point(802, 36)
        Me.TEnfardado.Name = "TEnfardado"
        Me.TEnfardado.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 16.0!, System.Drawing.FontStyle.Bold)
        Me.TEnfardado.Properties.Appearance.Options.UseFont = True
        Me.TEnfardado.Properties.MaxLength = 3
        Me.TEnfardado.Size = New System.Drawing.Size(73, 32)
        Me.TEnfardado.TabIndex = 9
        '
        'LEnfardado
        '
        Me.LEnfardado.Appearance.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.LEnfardado.Appearance.Options.UseFont = True
        Me.LEnfardado.Location = New System.Drawing.Point(713, 44)
        Me.LEnfardado.Name = "LEnfardado"
        Me.LEnfardado.Size = New System.Drawing.Size(83, 19)
        Me.LEnfardado.TabIndex = 8
        Me.LEnfardado.Text = "Enfardado"
        '
        'LLote
        '
        Me.LLote.Appearance.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.LLote.Appearance.Options.UseFont = True
        Me.LLote.Location = New System.Drawing.Point(126, 44)
        Me.LLote.Name = "LLote"
        Me.LLote.Size = New System.Drawing.Size(36, 19)
        Me.LLote.TabIndex = 6
        Me.LLote.Text = "Lote"
        '
        'LLEncoladoStr
        '
        Me.LLEncoladoStr.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.LLEncoladoStr.Appearance.Font = New System.Drawing.Font("Tahoma", 17.0!, System.Drawing.FontStyle.Bold)
        Me.LLEncoladoStr.Appearance.ForeColor = System.Drawing.Color.Maroon
        Me.LLEncoladoStr.Appearance.Options.UseBackColor = True
        Me.LLEncoladoStr.Appearance.Options.UseFont = True
        Me.LLEncoladoStr.Appearance.Options.UseForeColor = True
        Me.LLEncoladoStr.Location = New System.Drawing.Point(560, 4)
        Me.LLEncoladoStr.Name = "LLEncoladoStr"
        Me.LLEncoladoStr.Size = New System.Drawing.Size(158, 28)
        Me.LLEncoladoStr.TabIndex = 51
        Me.LLEncoladoStr.Text = "Encolado STR"
        Me.LLEncoladoStr.Visible = False
        '
        'PanelPale
        '
        Me.PanelPale.Controls.Add(Me.LQr)
        Me.PanelPale.Controls.Add(Me.ListLotesPalet)
        Me.PanelPale.Controls.Add(Me.LPaletRobot2)
        Me.PanelPale.Controls.Add(Me.LPaletStr)
        Me.PanelPale.Controls.Add(Me.LPaletRobot)
        Me.PanelPale.Controls.Add(Me.LLPaletRobot)
        Me.PanelPale.Controls.Add(Me.BFinalizarRobot)
        Me.PanelPale.Controls.Add(Me.LLUltimoPalet)
        Me.PanelPale.Controls.Add(Me.LLPaletActualPteUds)
        Me.PanelPale.Controls.Add(Me.LLPaletActualPteCajas)
        Me.PanelPale.Controls.Add(Me.LInfoComEti)
        Me.PanelPale.Controls.Add(Me.LPaleUdPte)
        Me.PanelPale.Controls.Add(Me.LPaleUdProd)
        Me.PanelPale.Controls.Add(Me.ChConfirmarBarquetas)
        Me.PanelPale.Controls.Add(Me.BMenos)
        Me.PanelPale.Controls.Add(Me.BMas)
        Me.PanelPale.Controls.Add(Me.LPaleUdTotal)
        Me.PanelPale.Controls.Add(Me.ChConfirmarCajas)
        Me.PanelPale.Controls.Add(Me.BFinalizarPale)
        Me.PanelPale.Controls.Add(Me.LLPaletActualPendientes)
        Me.PanelPale.Controls.Add(Me.LPaleCajasPte)
        Me.PanelPale.Controls.Add(Me.LabelControl23)
        Me.PanelPale.Controls.Add(Me.LPaleCajasProd)
        Me.PanelPale.Controls.Add(Me.LabelControl25)
        Me.PanelPale.Controls.Add(Me.LPaleCajasTotal)
        Me.PanelPale.Controls.Add(Me.LabelControl30)
        Me.PanelPale.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelPale.Location = New System.Drawing.Point(5, 358)
        Me.PanelPale.Name = "PanelPale"
        Me.PanelPale.Size = New System.Drawing.Size(1337, 154)
        Me.PanelPale.TabIndex = 2
        '
        'LQr
        '
        Me.LQr.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LQr.Appearance.ForeColor = System.Drawing.Color.Green
        Me.LQr.Appearance.Options.UseFont = True
        Me.LQr.Appearance.Options.UseForeColor = True
        Me.LQr.Location = New System.Drawing.Point(1248, 3)
        Me.LQr.Name = "LQr"
        Me.LQr.Size = New System.Drawing.Size(12, 13)
        Me.LQr.TabIndex = 69
        Me.LQr.Text = "..."
        '
        'ListLotesPalet
        '
        Me.ListLotesPalet.Appearance.BorderColor = System.Drawing.Color.White
        Me.ListLotesPalet.Appearance.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListLotesPalet.Appearance.Options.UseBorderColor = True
        Me.ListLotesPalet.Appearance.Options.UseFont = True
        Me.ListLotesPalet.Location = New System.Drawing.Point(1054, 5)
        Me.ListLotesPalet.Name = "ListLotesPalet"
        Me.ListLotesPalet.Size = New System.Drawing.Size(190, 74)
        Me.ListLotesPalet.TabIndex = 64
        Me.ListLotesPalet.TabStop = False
        '
        'LPaletRobot2
        '
        Me.LPaletRobot2.Appearance.Font = New System.Drawing.Font("Tahoma", 18.0!, System.Drawing.FontStyle.Bold)
        Me.LPaletRobot2.Appearance.Options.UseFont = True
        Me.LPaletRobot2.Location = New System.Drawing.Point(907, 116)
        Me.LPaletRobot2.Name = "LPaletRobot2"
        Me.LPaletRobot2.Size = New System.Drawing.Size(32, 29)
        Me.LPaletRobot2.TabIndex = 63
        Me.LPaletRobot2.Text = "...."
        '
        'LPaletStr
        '
        Me.LPaletStr.Appearance.Font = New System.Drawing.Font("Tahoma", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LPaletStr.Appearance.Options.UseFont = True
        Me.LPaletStr.Location = New System.Drawing.Point(907, 29)
        Me.LPaletStr.Name = "LPaletStr"
        Me.LPaletStr.Size = New System.Drawing.Size(21, 25)
        Me.LPaletStr.TabIndex = 62
        Me.LPaletStr.Text = "..."
        '
        'LPaletRobot
        '
        Me.LPaletRobot.Appearance.Font = New System.Drawing.Font("Tahoma", 18.0!, System.Drawing.FontStyle.Bold)
        Me.LPaletRobot.Appearance.Options.UseFont = True
        Me.LPaletRobot.Location = New System.Drawing.Point(907, 91)
        Me.LPaletRobot.Name = "LPaletRobot"
        Me.LPaletRobot.Size = New System.Drawing.Size(32, 29)
        Me.LPaletRobot.TabIndex = 61
        Me.LPaletRobot.Text = "...."
        '
        'LLPaletRobot
        '
        Me.LLPaletRobot.Appearance.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.LLPaletRobot.Appearance.Options.UseFont = True
        Me.LLPaletRobot.Location = New System.Drawing.Point(907, 70)
        Me.LLPaletRobot.Name = "LLPaletRobot"
        Me.LLPaletRobot.Size = New System.Drawing.Size(123, 19)
        Me.LLPaletRobot.TabIndex = 60
        Me.LLPaletRobot.Text = "Palet en robot:"
        '
        'BFinalizarRobot
        '
        Me.BFinalizarRobot.Appearance.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Bold)
        Me.BFinalizarRobot.Appearance.Options.UseFont = True
        Me.BFinalizarRobot.ImageOptions.Image = CType(resources.GetObject("BFinalizarRobot.ImageOptions.Image"), System.Drawing.Image)
        Me.BFinalizarRobot.ImageOptions.Location = DevExpress.XtraEditors.ImageLocation.BottomCenter
        Me.BFinalizarRobot.Location = New System.Drawing.Point(1106, 82)
        Me.BFinalizarRobot.Name = "BFinalizarRobot"
        Me.BFinalizarRobot.Size = New System.Drawing.Size(138, 66)
        Me.BFinalizarRobot.TabIndex = 59
        Me.BFinalizarRobot.Text = "FIN ROBOT"
        Me.BFinalizarRobot.Visible = False
        '
        'LLUltimoPalet
        '
        Me.LLUltimoPalet.Appearance.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.LLUltimoPalet.Appearance.Options.UseFont = True
        Me.LLUltimoPalet.Location = New System.Drawing.Point(907, 7)
        Me.LLUltimoPalet.Name = "LLUltimoPalet"
        Me.LLUltimoPalet.Size = New System.Drawing.Size(107, 19)
        Me.LLUltimoPalet.TabIndex = 56
        Me.LLUltimoPalet.Text = "Último palet:"
        '
        'LLPaletActualPteUds
        '
        Me.LLPaletActualPteUds.Appearance.BackColor = System.Drawing.Color.Yellow
        Me.LLPaletActualPteUds.Appearance.Font = New System.Drawing.Font("Tahoma", 10.0!)
        Me.LLPaletActualPteUds.Appearance.Options.UseBackColor = True
        Me.LLPaletActualPteUds.Appearance.Options.UseFont = True
        Me.LLPaletActualPteUds.Location = New System.Drawing.Point(626, 127)
        Me.LLPaletActualPteUds.Name = "LLPaletActualPteUds"
        Me.LLPaletActualPteUds.Size = New System.Drawing.Size(16, 16)
        Me.LLPaletActualPteUds.TabIndex = 55
        Me.LLPaletActualPteUds.Text = "UD"
        '
        'LLPaletActualPteCajas
        '
        Me.LLPaletActualPteCajas.Appearance.BackColor = System.Drawing.Color.Yellow
        Me.LLPaletActualPteCajas.Appearance.Font = New System.Drawing.Font("Tahoma", 10.0!)
        Me.LLPaletActualPteCajas.Appearance.Options.UseBackColor = True
        Me.LLPaletActualPteCajas.Appearance.Options.UseFont = True
        Me.LLPaletActualPteCajas.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.LLPaletActualPteCajas.Location = New System.Drawing.Point(626, 33)
        Me.LLPaletActualPteCajas.Name = "LLPaletActualPteCajas"
        Me.LLPaletActualPteCajas.Size = New System.Drawing.Size(30, 116)
        Me.LLPaletActualPteCajas.TabIndex = 54
        Me.LLPaletActualPteCajas.Text = "cajas"
        '
        'LInfoComEti
        '
        Me.LInfoComEti.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.LInfoComEti.Location = New System.Drawing.Point(900, 7)
        Me.LInfoComEti.Name = "LInfoComEti"
        Me.LInfoComEti.Size = New System.Drawing.Size(8, 8)
        Me.LInfoComEti.TabIndex = 53
        '
        'LPaleUdPte
        '
        Me.LPaleUdPte.Appearance.BackColor = System.Drawing.Color.Yellow
        Me.LPaleUdPte.Appearance.Font = New System.Drawing.Font("Tahoma", 16.0!)
        Me.LPaleUdPte.Appearance.ForeColor = System.Drawing.Color.Navy
        Me.LPaleUdPte.Appearance.Options.UseBackColor = True
        Me.LPaleUdPte.Appearance.Options.UseFont = True
        Me.LPaleUdPte.Appearance.Options.UseForeColor = True
        Me.LPaleUdPte.Appearance.Options.UseTextOptions = True
        Me.LPaleUdPte.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.LPaleUdPte.Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.LPaleUdPte.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.LPaleUdPte.Location = New System.Drawing.Point(438, 123)
        Me.LPaleUdPte.Name = "LPaleUdPte"
        Me.LPaleUdPte.Size = New System.Drawing.Size(182, 26)
        Me.LPaleUdPte.TabIndex = 52
        Me.LPaleUdPte.Text = "XXX"
        '
        'LPaleUdProd
        '
        Me.LPaleUdProd.Appearance.BackColor = System.Drawing.Color.Yellow
        Me.LPaleUdProd.Appearance.Font = New System.Drawing.Font("Tahoma", 16.0!)
        Me.LPaleUdProd.Appearance.ForeColor = System.Drawing.Color.Navy
        Me.LPaleUdProd.Appearance.Options.UseBackColor = True
        Me.LPaleUdProd.Appearance.Options.UseFont = True
        Me.LPaleUdProd.Appearance.Options.UseForeColor = True
        Me.LPaleUdProd.Appearance.Options.UseTextOptions = True
        Me.LPaleUdProd.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.LPaleUdProd.Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.LPaleUdProd.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.LPaleUdProd.Location = New System.Drawing.Point(230, 123)
        Me.LPaleUdProd.Name = "LPaleUdProd"
        Me.LPaleUdProd.Size = New System.Drawing.Size(182, 26)
        Me.LPaleUdProd.TabIndex = 51
        Me.LPaleUdProd.Text = "XXX"
        '
        'ChConfirmarBarquetas
        '
        Me.ChConfirmarBarquetas.EditValue = CType(True, Object)
        Me.ChConfirmarBarquetas.Location = New System.Drawing.Point(713, 37)
        Me.ChConfirmarBarquetas.Name = "ChConfirmarBarquetas"
        Me.ChConfirmarBarquetas.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.ChConfirmarBarquetas.Properties.Appearance.Options.UseFont = True
        Me.ChConfirmarBarquetas.Properties.Caption = "CONFIRMAR Nº BARQUETAS"
        Me.ChConfirmarBarquetas.Size = New System.Drawing.Size(184, 20)
        Me.ChConfirmarBarquetas.TabIndex = 30
        '
        'BMenos
        '
        Me.BMenos.Appearance.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Bold)
        Me.BMenos.Appearance.Options.UseFont = True
        Me.BMenos.ImageOptions.Image = CType(resources.GetObject("BMenos.ImageOptions.Image"), System.Drawing.Image)
        Me.BMenos.ImageOptions.Location = DevExpress.XtraEditors.ImageLocation.TopCenter
        Me.BMenos.Location = New System.Drawing.Point(661, 93)
        Me.BMenos.Name = "BMenos"
        Me.BMenos.Size = New System.Drawing.Size(46, 57)
        Me.BMenos.TabIndex = 29
        Me.BMenos.Visible = False
        '
        'BMas
        '
        Me.BMas.Appearance.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Bold)
        Me.BMas.Appearance.Options.UseFont = True
        Me.BMas.ImageOptions.Image = CType(resources.GetObject("BMas.ImageOptions.Image"), System.Drawing.Image)
        Me.BMas.ImageOptions.Location = DevExpress.XtraEditors.ImageLocation.TopCenter
        Me.BMas.Location = New System.Drawing.Point(661, 32)
        Me.BMas.Name = "BMas"
        Me.BMas.Size = New System.Drawing.Size(46, 57)
        Me.BMas.TabIndex = 28
        Me.BMas.Visible = False
        '
        'LPaleUdTotal
        '
        Me.LPaleUdTotal.Appearance.BackColor = System.Drawing.Color.Yellow
        Me.LPaleUdTotal.Appearance.Font = New System.Drawing.Font("Tahoma", 16.0!)
        Me.LPaleUdTotal.Appearance.ForeColor = System.Drawing.Color.Navy
        Me.LPaleUdTotal.Appearance.Options.UseBackColor = True
        Me.LPaleUdTotal.Appearance.Options.UseFont = True
        Me.LPaleUdTotal.Appearance.Options.UseForeColor = True
        Me.LPaleUdTotal.Appearance.Options.UseTextOptions = True
        Me.LPaleUdTotal.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.LPaleUdTotal.Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.LPaleUdTotal.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.LPaleUdTotal.Location = New System.Drawing.Point(23, 123)
        Me.LPaleUdTotal.Name = "LPaleUdTotal"
        Me.LPaleUdTotal.Size = New System.Drawing.Size(182, 26)
        Me.LPaleUdTotal.TabIndex = 26
        Me.LPaleUdTotal.Text = "XXX"
        '
        'ChConfirmarCajas
        '
        Me.ChConfirmarCajas.EditValue = CType(True, Object)
        Me.ChConfirmarCajas.Location = New System.Drawing.Point(713, 11)
        Me.ChConfirmarCajas.Name = "ChConfirmarCajas"
        Me.ChConfirmarCajas.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.ChConfirmarCajas.Properties.Appearance.Options.UseFont = True
        Me.ChConfirmarCajas.Properties.Caption = "CONFIRMAR Nº DE CAJAS"
        Me.ChConfirmarCajas.Size = New System.Drawing.Size(184, 20)
        Me.ChConfirmarCajas.TabIndex = 17
        '
        'BFinalizarPale
        '
        Me.BFinalizarPale.Appearance.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Bold)
        Me.BFinalizarPale.Appearance.Options.UseFont = True
        Me.BFinalizarPale.ImageOptions.Image = CType(resources.GetObject("BFinalizarPale.ImageOptions.Image"), System.Drawing.Image)
        Me.BFinalizarPale.ImageOptions.Location = DevExpress.XtraEditors.ImageLocation.BottomCenter
        Me.BFinalizarPale.Location = New System.Drawing.Point(713, 82)
        Me.BFinalizarPale.Name = "BFinalizarPale"
        Me.BFinalizarPale.Size = New System.Drawing.Size(190, 66)
        Me.BFinalizarPale.TabIndex = 16
        Me.BFinalizarPale.Text = "(F3) FINALIZAR PALÉ"
        '
        'LLPaletActualPendientes
        '
        Me.LLPaletActualPendientes.Appearance.BackColor = System.Drawing.Color.Yellow
        Me.LLPaletActualPendientes.Appearance.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.LLPaletActualPendientes.Appearance.ForeColor = System.Drawing.Color.Navy
        Me.LLPaletActualPendientes.Appearance.Options.UseBackColor = True
        Me.LLPaletActualPendientes.Appearance.Options.UseFont = True
        Me.LLPaletActualPendientes.Appearance.Options.UseForeColor = True
        Me.LLPaletActualPendientes.Appearance.Options.UseTextOptions = True
        Me.LLPaletActualPendientes.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.LLPaletActualPendientes.Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.LLPaletActualPendientes.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.LLPaletActualPendientes.Location = New System.Drawing.Point(438, 33)
        Me.LLPaletActualPendientes.Name = "LLPaletActualPendientes"
        Me.LLPaletActualPendientes.Size = New System.Drawing.Size(182, 26)
        Me.LLPaletActualPendientes.TabIndex = 15
        Me.LLPaletActualPendientes.Text = "PENDIENTES"
        '
        'LPaleCajasPte
        '
        Me.LPaleCajasPte.Appearance.BackColor = System.Drawing.Color.Yellow
        Me.LPaleCajasPte.Appearance.Font = New System.Drawing.Font("Tahoma", 40.0!, System.Drawing.FontStyle.Bold)
        Me.LPaleCajasPte.Appearance.ForeColor = System.Drawing.Color.Navy
        Me.LPaleCajasPte.Appearance.Options.UseBackColor = True
        Me.LPaleCajasPte.Appearance.Options.UseFont = True
        Me.LPaleCajasPte.Appearance.Options.UseForeColor = True
        Me.LPaleCajasPte.Appearance.Options.UseTextOptions = True
        Me.LPaleCajasPte.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.LPaleCajasPte.Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.LPaleCajasPte.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.LPaleCajasPte.Location = New System.Drawing.Point(438, 33)
        Me.LPaleCajasPte.Name = "LPaleCajasPte"
        Me.LPaleCajasPte.Size = New System.Drawing.Size(194, 116)
        Me.LPaleCajasPte.TabIndex = 14
        Me.LPaleCajasPte.Text = "XX"
        '
        'LabelControl23
        '
        Me.LabelControl23.Appearance.BackColor = System.Drawing.Color.Yellow
        Me.LabelControl23.Appearance.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.LabelControl23.Appearance.ForeColor = System.Drawing.Color.Navy
        Me.LabelControl23.Appearance.Options.UseBackColor = True
        Me.LabelControl23.Appearance.Options.UseFont = True
        Me.LabelControl23.Appearance.Options.UseForeColor = True
        Me.LabelControl23.Appearance.Options.UseTextOptions = True
        Me.LabelControl23.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.LabelControl23.Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.LabelControl23.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.LabelControl23.Location = New System.Drawing.Point(230, 33)
        Me.LabelControl23.Name = "LabelControl23"
        Me.LabelControl23.Size = New System.Drawing.Size(182, 26)
        Me.LabelControl23.TabIndex = 13
        Me.LabelControl23.Text = "PRODUCIDAS"
        '
        'LPaleCajasProd
        '
        Me.LPaleCajasProd.Appearance.BackColor = System.Drawing.Color.Yellow
        Me.LPaleCajasProd.Appearance.Font = New System.Drawing.Font("Tahoma", 40.0!, System.Drawing.FontStyle.Bold)
        Me.LPaleCajasProd.Appearance.ForeColor = System.Drawing.Color.Navy
        Me.LPaleCajasProd.Appearance.Options.UseBackColor = True
        Me.LPaleCajasProd.Appearance.Options.UseFont = True
        Me.LPaleCajasProd.Appearance.Options.UseForeColor = True
        Me.LPaleCajasProd.Appearance.Options.UseTextOptions = True
        Me.LPaleCajasProd.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.LPaleCajasProd.Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.LPaleCajasProd.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.LPaleCajasProd.Location = New System.Drawing.Point(230, 33)
        Me.LPaleCajasProd.Name = "LPaleCajasProd"
        Me.LPaleCajasProd.Size = New System.Drawing.Size(202, 116)
        Me.LPaleCajasProd.TabIndex = 12
        Me.LPaleCajasProd.Text = "XX"
        '
        'LabelControl25
        '
        Me.LabelControl25.Appearance.BackColor = System.Drawing.Color.Yellow
        Me.LabelControl25.Appearance.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.LabelControl25.Appearance.ForeColor = System.Drawing.Color.Navy
        Me.LabelControl25.Appearance.Options.UseBackColor = True
        Me.LabelControl25.Appearance.Options.UseFont = True
        Me.LabelControl25.Appearance.Options.UseForeColor = True
        Me.LabelControl25.Appearance.Options.UseTextOptions = True
        Me.LabelControl25.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.LabelControl25.Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.LabelControl25.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.LabelControl25.Location = New System.Drawing.Point(23, 33)
        Me.LabelControl25.Name = "LabelControl25"
        Me.LabelControl25.Size = New System.Drawing.Size(182, 26)
        Me.LabelControl25.TabIndex = 11
        Me.LabelControl25.Text = "TOTALES"
        '
        'LPaleCajasTotal
        '
        Me.LPaleCajasTotal.Appearance.BackColor = System.Drawing.Color.Yellow
        Me.LPaleCajasTotal.Appearance.Font = New System.Drawing.Font("Tahoma", 40.0!, System.Drawing.FontStyle.Bold)
        Me.LPaleCajasTotal.Appearance.ForeColor = System.Drawing.Color.Navy
        Me.LPaleCajasTotal.Appearance.Options.UseBackColor = True
        Me.LPaleCajasTotal.Appearance.Options.UseFont = True
        Me.LPaleCajasTotal.Appearance.Options.UseForeColor = True
        Me.LPaleCajasTotal.Appearance.Options.UseTextOptions = True
        Me.LPaleCajasTotal.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.LPaleCajasTotal.Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.LPaleCajasTotal.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.LPaleCajasTotal.Location = New System.Drawing.Point(23, 33)
        Me.LPaleCajasTotal.Name = "LPaleCajasTotal"
        Me.LPaleCajasTotal.Size = New System.Drawing.Size(201, 116)
        Me.LPaleCajasTotal.TabIndex = 10
        Me.LPaleCajasTotal.Text = "XX"
        '
        'LabelControl30
        '
        Me.LabelControl30.Appearance.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.LabelControl30.Appearance.Options.UseFont = True
        Me.LabelControl30.Location = New System.Drawing.Point(13, 8)
        Me.LabelControl30.Name = "LabelControl30"
        Me.LabelControl30.Size = New System.Drawing.Size(125, 19)
        Me.LabelControl30.TabIndex = 6
        Me.LabelControl30.Text = "PALET ACTUAL"
        '
        'PanelPedido
        '
        Me.PanelPedido.Controls.Add(Me.ChVerPedidosFinalizados)
        Me.PanelPedido.Controls.Add(Me.LFechaEntrega)
        Me.PanelPedido.Controls.Add(Me.LabelControl1)
        Me.PanelPedido.Controls.Add(Me.LabelControl3)
        Me.PanelPedido.Controls.Add(Me.BFinalizarPedido)
        Me.PanelPedido.Controls.Add(Me.BPedSiguiente)
        Me.PanelPedido.Controls.Add(Me.BPedAnterior)
        Me.PanelPedido.Controls.Add(Me.LPedDegloseCajas)
        Me.PanelPedido.Controls.Add(Me.LabelControl14)
        Me.PanelPedido.Controls.Add(Me.LPedUdPte)
        Me.PanelPedido.Controls.Add(Me.LPedUdTotal)
        Me.PanelPedido.Controls.Add(Me.LabelControl45)
        Me.PanelPedido.Controls.Add(Me.LPedCajasTotal)
        Me.PanelPedido.Controls.Add(Me.LPedTituloPalets)
        Me.PanelPedido.Controls.Add(Me.LPedPales)
        Me.PanelPedido.Controls.Add(Me.LPlataformaSiguiente)
        Me.PanelPedido.Controls.Add(Me.LPedUdProd)
        Me.PanelPedido.Controls.Add(Me.LNombrePlataformaSiguiente)
        Me.PanelPedido.Controls.Add(Me.LabelControl11)
        Me.PanelPedido.Controls.Add(Me.LPedCajasPte)
        Me.PanelPedido.Controls.Add(Me.LabelControl13)
        Me.PanelPedido.Controls.Add(Me.LPedCajasProd)
        Me.PanelPedido.Controls.Add(Me.LNombrePlataforma)
        Me.PanelPedido.Controls.Add(Me.LPlataforma)
        Me.PanelPedido.Controls.Add(Me.LabelControl20)
        Me.PanelPedido.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelPedido.Location = New System.Drawing.Point(5, 188)
        Me.PanelPedido.Name = "PanelPedido"
        Me.PanelPedido.Size = New System.Drawing.Size(1337, 170)
        Me.PanelPedido.TabIndex = 1
        '
        'ChVerPedidosFinalizados
        '
        Me.ChVerPedidosFinalizados.Location = New System.Drawing.Point(973, 77)
        Me.ChVerPedidosFinalizados.Name = "ChVerPedidosFinalizados"
        Me.ChVerPedidosFinalizados.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.ChVerPedidosFinalizados.Properties.Appearance.Options.UseFont = True
        Me.ChVerPedidosFinalizados.Properties.Caption = "VER PEDIDOS FINALIZADOS"
        Me.ChVerPedidosFinalizados.Size = New System.Drawing.Size(184, 20)
        Me.ChVerPedidosFinalizados.TabIndex = 56
        '
        'LFechaEntrega
        '
        Me.LFechaEntrega.Appearance.Font = New System.Drawing.Font("Tahoma", 14.0!, System.Drawing.FontStyle.Bold)
        Me.LFechaEntrega.Appearance.ForeColor = System.Drawing.Color.Maroon
        Me.LFechaEntrega.Appearance.Options.UseFont = True
        Me.LFechaEntrega.Appearance.Options.UseForeColor = True
        Me.LFechaEntrega.Location = New System.Drawing.Point(677, 25)
        Me.LFechaEntrega.Name = "LFechaEntrega"
        Me.LFechaEntrega.Size = New System.Drawing.Size(221, 23)
        Me.LFechaEntrega.TabIndex = 55
        Me.LFechaEntrega.Text = "F.entrega:dd/MM/yyyy"
        '
        'LabelControl1
        '
        Me.LabelControl1.Appearance.BackColor = System.Drawing.Color.Yellow
        Me.LabelControl1.Appearance.Font = New System.Drawing.Font("Tahoma", 10.0!)
        Me.LabelControl1.Appearance.Options.UseBackColor = True
        Me.LabelControl1.Appearance.Options.UseFont = True
        Me.LabelControl1.Location = New System.Drawing.Point(626, 144)
        Me.LabelControl1.Name = "LabelControl1"
        Me.LabelControl1.Size = New System.Drawing.Size(16, 16)
        Me.LabelControl1.TabIndex = 54
        Me.LabelControl1.Text = "UD"
        '
        'LabelControl3
        '
        Me.LabelControl3.Appearance.BackColor = System.Drawing.Color.Yellow
        Me.LabelControl3.Appearance.Font = New System.Drawing.Font("Tahoma", 10.0!)
        Me.LabelControl3.Appearance.Options.UseBackColor = True
        Me.LabelControl3.Appearance.Options.UseFont = True
        Me.LabelControl3.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.LabelControl3.Location = New System.Drawing.Point(626, 59)
        Me.LabelControl3.Name = "LabelControl3"
        Me.LabelControl3.Size = New System.Drawing.Size(30, 104)
        Me.LabelControl3.TabIndex = 53
        Me.LabelControl3.Text = "cajas"
        '
        'BFinalizarPedido
        '
        Me.BFinalizarPedido.Appearance.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Bold)
        Me.BFinalizarPedido.Appearance.Options.UseFont = True
        Me.BFinalizarPedido.ImageOptions.Image = CType(resources.GetObject("BFinalizarPedido.ImageOptions.Image"), System.Drawing.Image)
        Me.BFinalizarPedido.Location = New System.Drawing.Point(966, 117)
        Me.BFinalizarPedido.Name = "BFinalizarPedido"
        Me.BFinalizarPedido.Size = New System.Drawing.Size(277, 48)
        Me.BFinalizarPedido.TabIndex = 4
        Me.BFinalizarPedido.Text = "Finalizar pedido actual"
        '
        'BPedSiguiente
        '
        Me.BPedSiguiente.Appearance.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Bold)
        Me.BPedSiguiente.Appearance.Options.UseFont = True
        Me.BPedSiguiente.ImageOptions.Image = CType(resources.GetObject("BPedSiguiente.ImageOptions.Image"), System.Drawing.Image)
        Me.BPedSiguiente.ImageOptions.Location = DevExpress.XtraEditors.ImageLocation.MiddleRight
        Me.BPedSiguiente.Location = New System.Drawing.Point(1117, 14)
        Me.BPedSiguiente.Name = "BPedSiguiente"
        Me.BPedSiguiente.Size = New System.Drawing.Size(126, 47)
        Me.BPedSiguiente.TabIndex = 52
        Me.BPedSiguiente.Text = "Siguiente"
        '
        'BPedAnterior
        '
        Me.BPedAnterior.Appearance.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Bold)
        Me.BPedAnterior.Appearance.Options.UseFont = True
        Me.BPedAnterior.ImageOptions.Image = CType(resources.GetObject("BPedAnterior.ImageOptions.Image"), System.Drawing.Image)
        Me.BPedAnterior.Location = New System.Drawing.Point(966, 14)
        Me.BPedAnterior.Name = "BPedAnterior"
        Me.BPedAnterior.Size = New System.Drawing.Size(126, 47)
        Me.BPedAnterior.TabIndex = 51
        Me.BPedAnterior.Text = "Anterior"
        '
        'LPedDegloseCajas
        '
        Me.LPedDegloseCajas.Appearance.BackColor = System.Drawing.Color.GreenYellow
        Me.LPedDegloseCajas.Appearance.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.LPedDegloseCajas.Appearance.ForeColor = System.Drawing.Color.Navy
        Me.LPedDegloseCajas.Appearance.Options.UseBackColor = True
        Me.LPedDegloseCajas.Appearance.Options.UseFont = True
        Me.LPedDegloseCajas.Appearance.Options.UseForeColor = True
        Me.LPedDegloseCajas.Appearance.Options.UseTextOptions = True
        Me.LPedDegloseCajas.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.LPedDegloseCajas.Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.LPedDegloseCajas.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.LPedDegloseCajas.Location = New System.Drawing.Point(677, 137)
        Me.LPedDegloseCajas.Name = "LPedDegloseCajas"
        Me.LPedDegloseCajas.Size = New System.Drawing.Size(274, 26)
        Me.LPedDegloseCajas.TabIndex = 50
        Me.LPedDegloseCajas.Text = "Desglose"
        '
        'LabelControl14
        '
        Me.LabelControl14.Appearance.Font = New System.Drawing.Font("Tahoma", 10.0!)
        Me.LabelControl14.Appearance.Options.UseFont = True
        Me.LabelControl14.Location = New System.Drawing.Point(204, 33)
        Me.LabelControl14.Name = "LabelControl14"
        Me.LabelControl14.Size = New System.Drawing.Size(53, 16)
        Me.LabelControl14.TabIndex = 42
        Me.LabelControl14.Text = "Siguiente"
        '
        'LPedUdPte
        '
        Me.LPedUdPte.Appearance.BackColor = System.Drawing.Color.Yellow
        Me.LPedUdPte.Appearance.Font = New System.Drawing.Font("Tahoma", 16.0!)
        Me.LPedUdPte.Appearance.ForeColor = System.Drawing.Color.Navy
        Me.LPedUdPte.Appearance.Options.UseBackColor = True
        Me.LPedUdPte.Appearance.Options.UseFont = True
        Me.LPedUdPte.Appearance.Options.UseForeColor = True
        Me.LPedUdPte.Appearance.Options.UseTextOptions = True
        Me.LPedUdPte.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.LPedUdPte.Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.LPedUdPte.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.LPedUdPte.Location = New System.Drawing.Point(438, 137)
        Me.LPedUdPte.Name = "LPedUdPte"
        Me.LPedUdPte.Size = New System.Drawing.Size(182, 26)
        Me.LPedUdPte.TabIndex = 37
        Me.LPedUdPte.Text = "XXX"
        '
        'LPedUdTotal
        '
        Me.LPedUdTotal.Appearance.BackColor = System.Drawing.Color.Yellow
        Me.LPedUdTotal.Appearance.Font = New System.Drawing.Font("Tahoma", 16.0!)
        Me.LPedUdTotal.Appearance.ForeColor = System.Drawing.Color.Navy
        Me.LPedUdTotal.Appearance.Options.UseBackColor = True
        Me.LPedUdTotal.Appearance.Options.UseFont = True
        Me.LPedUdTotal.Appearance.Options.UseForeColor = True
        Me.LPedUdTotal.Appearance.Options.UseTextOptions = True
        Me.LPedUdTotal.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.LPedUdTotal.Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.LPedUdTotal.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.LPedUdTotal.Location = New System.Drawing.Point(23, 137)
        Me.LPedUdTotal.Name = "LPedUdTotal"
        Me.LPedUdTotal.Size = New System.Drawing.Size(182, 26)
        Me.LPedUdTotal.TabIndex = 36
        Me.LPedUdTotal.Text = "XXX"
        '
        'LabelControl45
        '
        Me.LabelControl45.Appearance.BackColor = System.Drawing.Color.Yellow
        Me.LabelControl45.Appearance.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.LabelControl45.Appearance.ForeColor = System.Drawing.Color.Navy
        Me.LabelControl45.Appearance.Options.UseBackColor = True
        Me.LabelControl45.Appearance.Options.UseFont = True
        Me.LabelControl45.Appearance.Options.UseForeColor = True
        Me.LabelControl45.Appearance.Options.UseTextOptions = True
        Me.LabelControl45.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.LabelControl45.Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.LabelControl45.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.LabelControl45.Location = New System.Drawing.Point(23, 59)
        Me.LabelControl45.Name = "LabelControl45"
        Me.LabelControl45.Size = New System.Drawing.Size(182, 26)
        Me.LabelControl45.TabIndex = 35
        Me.LabelControl45.Text = "TOTALES"
        '
        'LPedCajasTotal
        '
        Me.LPedCajasTotal.Appearance.BackColor = System.Drawing.Color.Yellow
        Me.LPedCajasTotal.Appearance.Font = New System.Drawing.Font("Tahoma", 40.0!, System.Drawing.FontStyle.Bold)
        Me.LPedCajasTotal.Appearance.ForeColor = System.Drawing.Color.Navy
        Me.LPedCajasTotal.Appearance.Options.UseBackColor = True
        Me.LPedCajasTotal.Appearance.Options.UseFont = True
        Me.LPedCajasTotal.Appearance.Options.UseForeColor = True
        Me.LPedCajasTotal.Appearance.Options.UseTextOptions = True
        Me.LPedCajasTotal.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.LPedCajasTotal.Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.LPedCajasTotal.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.LPedCajasTotal.Location = New System.Drawing.Point(23, 59)
        Me.LPedCajasTotal.Name = "LPedCajasTotal"
        Me.LPedCajasTotal.Size = New System.Drawing.Size(199, 104)
        Me.LPedCajasTotal.TabIndex = 34
        Me.LPedCajasTotal.Text = "XX.X"
        '
        'LPedTituloPalets
        '
        Me.LPedTituloPalets.Appearance.BackColor = System.Drawing.Color.GreenYellow
        Me.LPedTituloPalets.Appearance.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.LPedTituloPalets.Appearance.ForeColor = System.Drawing.Color.Navy
        Me.LPedTituloPalets.Appearance.Options.UseBackColor = True
        Me.LPedTituloPalets.Appearance.Options.UseFont = True
        Me.LPedTituloPalets.Appearance.Options.UseForeColor = True
        Me.LPedTituloPalets.Appearance.Options.UseTextOptions = True
        Me.LPedTituloPalets.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.LPedTituloPalets.Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.LPedTituloPalets.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.LPedTituloPalets.Location = New System.Drawing.Point(677, 59)
        Me.LPedTituloPalets.Name = "LPedTituloPalets"
        Me.LPedTituloPalets.Size = New System.Drawing.Size(274, 26)
        Me.LPedTituloPalets.TabIndex = 32
        Me.LPedTituloPalets.Text = "PALETS"
        '
        'LPedPales
        '
        Me.LPedPales.Appearance.BackColor = System.Drawing.Color.GreenYellow
        Me.LPedPales.Appearance.Font = New System.Drawing.Font("Tahoma", 30.0!, System.Drawing.FontStyle.Bold)
        Me.LPedPales.Appearance.ForeColor = System.Drawing.Color.Navy
        Me.LPedPales.Appearance.Options.UseBackColor = True
        Me.LPedPales.Appearance.Options.UseFont = True
        Me.LPedPales.Appearance.Options.UseForeColor = True
        Me.LPedPales.Appearance.Options.UseTextOptions = True
        Me.LPedPales.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.LPedPales.Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.LPedPales.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.LPedPales.Location = New System.Drawing.Point(677, 59)
        Me.LPedPales.Name = "LPedPales"
        Me.LPedPales.Size = New System.Drawing.Size(274, 104)
        Me.LPedPales.TabIndex = 31
        Me.LPedPales.Text = "X.X/X.X"
        '
        'LPlataformaSiguiente
        '
        Me.LPlataformaSiguiente.Appearance.Font = New System.Drawing.Font("Tahoma", 12.0!)
        Me.LPlataformaSiguiente.Appearance.ForeColor = System.Drawing.Color.Maroon
        Me.LPlataformaSiguiente.Appearance.Options.UseFont = True
        Me.LPlataformaSiguiente.Appearance.Options.UseForeColor = True
        Me.LPlataformaSiguiente.Location = New System.Drawing.Point(283, 31)
        Me.LPlataformaSiguiente.Name = "LPlataformaSiguiente"
        Me.LPlataformaSiguiente.Size = New System.Drawing.Size(79, 19)
        Me.LPlataformaSiguiente.TabIndex = 30
        Me.LPlataformaSiguiente.Text = "00909 - 05"
        '
        'LPedUdProd
        '
        Me.LPedUdProd.Appearance.BackColor = System.Drawing.Color.Yellow
        Me.LPedUdProd.Appearance.Font = New System.Drawing.Font("Tahoma", 16.0!)
        Me.LPedUdProd.Appearance.ForeColor = System.Drawing.Color.Navy
        Me.LPedUdProd.Appearance.Options.UseBackColor = True
        Me.LPedUdProd.Appearance.Options.UseFont = True
        Me.LPedUdProd.Appearance.Options.UseForeColor = True
        Me.LPedUdProd.Appearance.Options.UseTextOptions = True
        Me.LPedUdProd.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.LPedUdProd.Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.LPedUdProd.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.LPedUdProd.Location = New System.Drawing.Point(230, 137)
        Me.LPedUdProd.Name = "LPedUdProd"
        Me.LPedUdProd.Size = New System.Drawing.Size(182, 26)
        Me.LPedUdProd.TabIndex = 25
        Me.LPedUdProd.Text = "XXX"
        '
        'LNombrePlataformaSiguiente
        '
        Me.LNombrePlataformaSiguiente.Appearance.Font = New System.Drawing.Font("Tahoma", 12.0!)
        Me.LNombrePlataformaSiguiente.Appearance.ForeColor = System.Drawing.Color.Maroon
        Me.LNombrePlataformaSiguiente.Appearance.Options.UseFont = True
        Me.LNombrePlataformaSiguiente.Appearance.Options.UseForeColor = True
        Me.LNombrePlataformaSiguiente.Location = New System.Drawing.Point(452, 31)
        Me.LNombrePlataformaSiguiente.Name = "LNombrePlataformaSiguiente"
        Me.LNombrePlataformaSiguiente.Size = New System.Drawing.Size(76, 19)
        Me.LNombrePlataformaSiguiente.TabIndex = 26
        Me.LNombrePlataformaSiguiente.Text = "ATACAMA"
        '
        'LabelControl11
        '
        Me.LabelControl11.Appearance.BackColor = System.Drawing.Color.Yellow
        Me.LabelControl11.Appearance.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.LabelControl11.Appearance.ForeColor = System.Drawing.Color.Navy
        Me.LabelControl11.Appearance.Options.UseBackColor = True
        Me.LabelControl11.Appearance.Options.UseFont = True
        Me.LabelControl11.Appearance.Options.UseForeColor = True
        Me.LabelControl11.Appearance.Options.UseTextOptions = True
        Me.LabelControl11.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.LabelControl11.Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.LabelControl11.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.LabelControl11.Location = New System.Drawing.Point(438, 59)
        Me.LabelControl11.Name = "LabelControl11"
        Me.LabelControl11.Size = New System.Drawing.Size(182, 26)
        Me.LabelControl11.TabIndex = 15
        Me.LabelControl11.Text = "PENDIENTES"
        '
        'LPedCajasPte
        '
        Me.LPedCajasPte.Appearance.BackColor = System.Drawing.Color.Yellow
        Me.LPedCajasPte.Appearance.Font = New System.Drawing.Font("Tahoma", 40.0!, System.Drawing.FontStyle.Bold)
        Me.LPedCajasPte.Appearance.ForeColor = System.Drawing.Color.Navy
        Me.LPedCajasPte.Appearance.Options.UseBackColor = True
        Me.LPedCajasPte.Appearance.Options.UseFont = True
        Me.LPedCajasPte.Appearance.Options.UseForeColor = True
        Me.LPedCajasPte.Appearance.Options.UseTextOptions = True
        Me.LPedCajasPte.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.LPedCajasPte.Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.LPedCajasPte.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.LPedCajasPte.Location = New System.Drawing.Point(438, 59)
        Me.LPedCajasPte.Name = "LPedCajasPte"
        Me.LPedCajasPte.Size = New System.Drawing.Size(195, 104)
        Me.LPedCajasPte.TabIndex = 14
        Me.LPedCajasPte.Text = "XX.X"
        '
        'LabelControl13
        '
        Me.LabelControl13.Appearance.BackColor = System.Drawing.Color.Yellow
        Me.LabelControl13.Appearance.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.LabelControl13.Appearance.ForeColor = System.Drawing.Color.Navy
        Me.LabelControl13.Appearance.Options.UseBackColor = True
        Me.LabelControl13.Appearance.Options.UseFont = True
        Me.LabelControl13.Appearance.Options.UseForeColor = True
        Me.LabelControl13.Appearance.Options.UseTextOptions = True
        Me.LabelControl13.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.LabelControl13.Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.LabelControl13.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.LabelControl13.Location = New System.Drawing.Point(230, 59)
        Me.LabelControl13.Name = "LabelControl13"
        Me.LabelControl13.Size = New System.Drawing.Size(182, 26)
        Me.LabelControl13.TabIndex = 13
        Me.LabelControl13.Text = "PRODUCIDAS"
        '
        'LPedCajasProd
        '
        Me.LPedCajasProd.Appearance.BackColor = System.Drawing.Color.Yellow
        Me.LPedCajasProd.Appearance.Font = New System.Drawing.Font("Tahoma", 40.0!, System.Drawing.FontStyle.Bold)
        Me.LPedCajasProd.Appearance.ForeColor = System.Drawing.Color.Navy
        Me.LPedCajasProd.Appearance.Options.UseBackColor = True
        Me.LPedCajasProd.Appearance.Options.UseFont = True
        Me.LPedCajasProd.Appearance.Options.UseForeColor = True
        Me.LPedCajasProd.Appearance.Options.UseTextOptions = True
        Me.LPedCajasProd.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.LPedCajasProd.Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.LPedCajasProd.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.LPedCajasProd.Location = New System.Drawing.Point(230, 59)
        Me.LPedCajasProd.Name = "LPedCajasProd"
        Me.LPedCajasProd.Size = New System.Drawing.Size(202, 104)
        Me.LPedCajasProd.TabIndex = 12
        Me.LPedCajasProd.Text = "XX.X"
        '
        'LNombrePlataforma
        '
        Me.LNombrePlataforma.Appearance.Font = New System.Drawing.Font("Tahoma", 17.0!, System.Drawing.FontStyle.Bold)
        Me.LNombrePlataforma.Appearance.ForeColor = System.Drawing.Color.Maroon
        Me.LNombrePlataforma.Appearance.Options.UseFont = True
        Me.LNombrePlataforma.Appearance.Options.UseForeColor = True
        Me.LNombrePlataforma.Location = New System.Drawing.Point(452, 1)
        Me.LNombrePlataforma.Name = "LNombrePlataforma"
        Me.LNombrePlataforma.Size = New System.Drawing.Size(182, 28)
        Me.LNombrePlataforma.TabIndex = 9
        Me.LNombrePlataforma.Text = "CIENPOZUELOS"
        '
        'LPlataforma
        '
        Me.LPlataforma.Appearance.Font = New System.Drawing.Font("Tahoma", 17.0!, System.Drawing.FontStyle.Bold)
        Me.LPlataforma.Appearance.ForeColor = System.Drawing.Color.Maroon
        Me.LPlataforma.Appearance.Options.UseFont = True
        Me.LPlataforma.Appearance.Options.UseForeColor = True
        Me.LPlataforma.Location = New System.Drawing.Point(283, 1)
        Me.LPlataforma.Name = "LPlataforma"
        Me.LPlataforma.Size = New System.Drawing.Size(129, 28)
        Me.LPlataforma.TabIndex = 8
        Me.LPlataforma.Text = "00909 - 03"
        '
        'LabelControl20
        '
        Me.LabelControl20.Appearance.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.LabelControl20.Appearance.Options.UseFont = True
        Me.LabelControl20.Location = New System.Drawing.Point(13, 8)
        Me.LabelControl20.Name = "LabelControl20"
        Me.LabelControl20.Size = New System.Drawing.Size(255, 19)
        Me.LabelControl20.TabIndex = 6
        Me.LabelControl20.Text = "PEDIDO PLATAFORMA ACTUAL"
        '
        'PanelOt
        '
        Me.PanelOt.Controls.Add(Me.LPvpCentro)
        Me.PanelOt.Controls.Add(Me.LabelControl6)
        Me.PanelOt.Controls.Add(Me.BCambiarOT)
        Me.PanelOt.Controls.Add(Me.LCajasPale)
        Me.PanelOt.Controls.Add(Me.LabelControl8)
        Me.PanelOt.Controls.Add(Me.LUdsCaja)
        Me.PanelOt.Controls.Add(Me.LabelControl19)
        Me.PanelOt.Controls.Add(Me.LabelControl22)
        Me.PanelOt.Controls.Add(Me.LabelControl12)
        Me.PanelOt.Controls.Add(Me.LOtUdPte)
        Me.PanelOt.Controls.Add(Me.LOtUdTotal)
        Me.PanelOt.Controls.Add(Me.LabelControl5)
        Me.PanelOt.Controls.Add(Me.LOtCajasTotal)
        Me.PanelOt.Controls.Add(Me.LabelControl37)
        Me.PanelOt.Controls.Add(Me.LOtPales)
        Me.PanelOt.Controls.Add(Me.LOTsiguiente)
        Me.PanelOt.Controls.Add(Me.LOT)
        Me.PanelOt.Controls.Add(Me.LOtUdProd)
        Me.PanelOt.Controls.Add(Me.LNombreArticuloSiguiente)
        Me.PanelOt.Controls.Add(Me.LCodArticuloSiguiente)
        Me.PanelOt.Controls.Add(Me.LabelControl9)
        Me.PanelOt.Controls.Add(Me.LOtCajasPte)
        Me.PanelOt.Controls.Add(Me.LabelControl7)
        Me.PanelOt.Controls.Add(Me.LOtCajasProd)
        Me.PanelOt.Controls.Add(Me.LNombreArticulo)
        Me.PanelOt.Controls.Add(Me.LCodArticulo)
        Me.PanelOt.Controls.Add(Me.LLOT)
        Me.PanelOt.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelOt.Location = New System.Drawing.Point(5, 5)
        Me.PanelOt.Name = "PanelOt"
        Me.PanelOt.Size = New System.Drawing.Size(1337, 183)
        Me.PanelOt.TabIndex = 0
        '
        'LPvpCentro
        '
        Me.LPvpCentro.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LPvpCentro.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.LPvpCentro.Appearance.Font = New System.Drawing.Font("Tahoma", 17.0!, System.Drawing.FontStyle.Bold)
        Me.LPvpCentro.Appearance.ForeColor = System.Drawing.Color.Maroon
        Me.LPvpCentro.Appearance.Options.UseBackColor = True
        Me.LPvpCentro.Appearance.Options.UseFont = True
        Me.LPvpCentro.Appearance.Options.UseForeColor = True
        Me.LPvpCentro.Location = New System.Drawing.Point(1208, 56)
        Me.LPvpCentro.Name = "LPvpCentro"
        Me.LPvpCentro.Size = New System.Drawing.Size(46, 28)
        Me.LPvpCentro.TabIndex = 59
        Me.LPvpCentro.Text = "PVP"
        '
        'LabelControl6
        '
        Me.LabelControl6.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelControl6.Appearance.Font = New System.Drawing.Font("Tahoma", 12.0!)
        Me.LabelControl6.Appearance.ForeColor = System.Drawing.Color.Maroon
        Me.LabelControl6.Appearance.Options.UseFont = True
        Me.LabelControl6.Appearance.Options.UseForeColor = True
        Me.LabelControl6.Location = New System.Drawing.Point(1251, 32)
        Me.LabelControl6.Name = "LabelControl6"
        Me.LabelControl6.Size = New System.Drawing.Size(75, 19)
        Me.LabelControl6.TabIndex = 50
        Me.LabelControl6.Text = "cajas/palet"
        '
        'BCambiarOT
        '
        Me.BCambiarOT.Appearance.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Bold)
        Me.BCambiarOT.Appearance.Options.UseFont = True
        Me.BCambiarOT.ImageOptions.Image = CType(resources.GetObject("BCambiarOT.ImageOptions.Image"), System.Drawing.Image)
        Me.BCambiarOT.Location = New System.Drawing.Point(966, 93)
        Me.BCambiarOT.Name = "BCambiarOT"
        Me.BCambiarOT.Size = New System.Drawing.Size(279, 45)
        Me.BCambiarOT.TabIndex = 2
        Me.BCambiarOT.Text = "Cambiar O.T."
        '
        'LCajasPale
        '
        Me.LCajasPale.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LCajasPale.Appearance.BackColor = System.Drawing.Color.Yellow
        Me.LCajasPale.Appearance.Font = New System.Drawing.Font("Tahoma", 17.0!, System.Drawing.FontStyle.Bold)
        Me.LCajasPale.Appearance.ForeColor = System.Drawing.Color.Maroon
        Me.LCajasPale.Appearance.Options.UseBackColor = True
        Me.LCajasPale.Appearance.Options.UseFont = True
        Me.LCajasPale.Appearance.Options.UseForeColor = True
        Me.LCajasPale.Location = New System.Drawing.Point(1208, 28)
        Me.LCajasPale.Name = "LCajasPale"
        Me.LCajasPale.Size = New System.Drawing.Size(30, 28)
        Me.LCajasPale.TabIndex = 49
        Me.LCajasPale.Text = "48"
        '
        'LabelControl8
        '
        Me.LabelControl8.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelControl8.Appearance.Font = New System.Drawing.Font("Tahoma", 12.0!)
        Me.LabelControl8.Appearance.ForeColor = System.Drawing.Color.Maroon
        Me.LabelControl8.Appearance.Options.UseFont = True
        Me.LabelControl8.Appearance.Options.UseForeColor = True
        Me.LabelControl8.Location = New System.Drawing.Point(1251, 9)
        Me.LabelControl8.Name = "LabelControl8"
        Me.LabelControl8.Size = New System.Drawing.Size(59, 19)
        Me.LabelControl8.TabIndex = 48
        Me.LabelControl8.Text = "uds/caja"
        '
        'LUdsCaja
        '
        Me.LUdsCaja.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LUdsCaja.Appearance.BackColor = System.Drawing.Color.Yellow
        Me.LUdsCaja.Appearance.Font = New System.Drawing.Font("Tahoma", 17.0!, System.Drawing.FontStyle.Bold)
        Me.LUdsCaja.Appearance.ForeColor = System.Drawing.Color.Maroon
        Me.LUdsCaja.Appearance.Options.UseBackColor = True
        Me.LUdsCaja.Appearance.Options.UseFont = True
        Me.LUdsCaja.Appearance.Options.UseForeColor = True
        Me.LUdsCaja.Location = New System.Drawing.Point(1208, 5)
        Me.LUdsCaja.Name = "LUdsCaja"
        Me.LUdsCaja.Size = New System.Drawing.Size(30, 28)
        Me.LUdsCaja.TabIndex = 47
        Me.LUdsCaja.Text = "12"
        '
        'LabelControl19
        '
        Me.LabelControl19.Appearance.BackColor = System.Drawing.Color.Yellow
        Me.LabelControl19.Appearance.Font = New System.Drawing.Font("Tahoma", 10.0!)
        Me.LabelControl19.Appearance.Options.UseBackColor = True
        Me.LabelControl19.Appearance.Options.UseFont = True
        Me.LabelControl19.Location = New System.Drawing.Point(626, 153)
        Me.LabelControl19.Name = "LabelControl19"
        Me.LabelControl19.Size = New System.Drawing.Size(16, 16)
        Me.LabelControl19.TabIndex = 46
        Me.LabelControl19.Text = "UD"
        '
        'LabelControl22
        '
        Me.LabelControl22.Appearance.BackColor = System.Drawing.Color.Yellow
        Me.LabelControl22.Appearance.Font = New System.Drawing.Font("Tahoma", 10.0!)
        Me.LabelControl22.Appearance.Options.UseBackColor = True
        Me.LabelControl22.Appearance.Options.UseFont = True
        Me.LabelControl22.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.LabelControl22.Location = New System.Drawing.Point(626, 59)
        Me.LabelControl22.Name = "LabelControl22"
        Me.LabelControl22.Size = New System.Drawing.Size(30, 116)
        Me.LabelControl22.TabIndex = 45
        Me.LabelControl22.Text = "cajas"
        '
        'LabelControl12
        '
        Me.LabelControl12.Appearance.Font = New System.Drawing.Font("Tahoma", 10.0!)
        Me.LabelControl12.Appearance.Options.UseFont = True
        Me.LabelControl12.Location = New System.Drawing.Point(197, 31)
        Me.LabelControl12.Name = "LabelControl12"
        Me.LabelControl12.Size = New System.Drawing.Size(53, 16)
        Me.LabelControl12.TabIndex = 41
        Me.LabelControl12.Text = "Siguiente"
        '
        'LOtUdPte
        '
        Me.LOtUdPte.Appearance.BackColor = System.Drawing.Color.Yellow
        Me.LOtUdPte.Appearance.Font = New System.Drawing.Font("Tahoma", 16.0!)
        Me.LOtUdPte.Appearance.ForeColor = System.Drawing.Color.Navy
        Me.LOtUdPte.Appearance.Options.UseBackColor = True
        Me.LOtUdPte.Appearance.Options.UseFont = True
        Me.LOtUdPte.Appearance.Options.UseForeColor = True
        Me.LOtUdPte.Appearance.Options.UseTextOptions = True
        Me.LOtUdPte.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.LOtUdPte.Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.LOtUdPte.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.LOtUdPte.Location = New System.Drawing.Point(438, 150)
        Me.LOtUdPte.Name = "LOtUdPte"
        Me.LOtUdPte.Size = New System.Drawing.Size(194, 26)
        Me.LOtUdPte.TabIndex = 40
        Me.LOtUdPte.Text = "XX"
        '
        'LOtUdTotal
        '
        Me.LOtUdTotal.Appearance.BackColor = System.Drawing.Color.Yellow
        Me.LOtUdTotal.Appearance.Font = New System.Drawing.Font("Tahoma", 16.0!)
        Me.LOtUdTotal.Appearance.ForeColor = System.Drawing.Color.Navy
        Me.LOtUdTotal.Appearance.Options.UseBackColor = True
        Me.LOtUdTotal.Appearance.Options.UseFont = True
        Me.LOtUdTotal.Appearance.Options.UseForeColor = True
        Me.LOtUdTotal.Appearance.Options.UseTextOptions = True
        Me.LOtUdTotal.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.LOtUdTotal.Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.LOtUdTotal.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.LOtUdTotal.Location = New System.Drawing.Point(23, 149)
        Me.LOtUdTotal.Name = "LOtUdTotal"
        Me.LOtUdTotal.Size = New System.Drawing.Size(201, 26)
        Me.LOtUdTotal.TabIndex = 39
        Me.LOtUdTotal.Text = "XXXX"
        '
        'LabelControl5
        '
        Me.LabelControl5.Appearance.BackColor = System.Drawing.Color.Yellow
        Me.LabelControl5.Appearance.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.LabelControl5.Appearance.ForeColor = System.Drawing.Color.Navy
        Me.LabelControl5.Appearance.Options.UseBackColor = True
        Me.LabelControl5.Appearance.Options.UseFont = True
        Me.LabelControl5.Appearance.Options.UseForeColor = True
        Me.LabelControl5.Appearance.Options.UseTextOptions = True
        Me.LabelControl5.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.LabelControl5.Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.LabelControl5.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.LabelControl5.Location = New System.Drawing.Point(23, 59)
        Me.LabelControl5.Name = "LabelControl5"
        Me.LabelControl5.Size = New System.Drawing.Size(182, 26)
        Me.LabelControl5.TabIndex = 38
        Me.LabelControl5.Text = "TOTALES"
        '
        'LOtCajasTotal
        '
        Me.LOtCajasTotal.Appearance.BackColor = System.Drawing.Color.Yellow
        Me.LOtCajasTotal.Appearance.Font = New System.Drawing.Font("Tahoma", 40.0!, System.Drawing.FontStyle.Bold)
        Me.LOtCajasTotal.Appearance.ForeColor = System.Drawing.Color.Navy
        Me.LOtCajasTotal.Appearance.Options.UseBackColor = True
        Me.LOtCajasTotal.Appearance.Options.UseFont = True
        Me.LOtCajasTotal.Appearance.Options.UseForeColor = True
        Me.LOtCajasTotal.Appearance.Options.UseTextOptions = True
        Me.LOtCajasTotal.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.LOtCajasTotal.Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.LOtCajasTotal.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.LOtCajasTotal.Location = New System.Drawing.Point(23, 59)
        Me.LOtCajasTotal.Name = "LOtCajasTotal"
        Me.LOtCajasTotal.Size = New System.Drawing.Size(201, 116)
        Me.LOtCajasTotal.TabIndex = 37
        Me.LOtCajasTotal.Text = "XXX.X"
        '
        'LabelControl37
        '
        Me.LabelControl37.Appearance.BackColor = System.Drawing.Color.GreenYellow
        Me.LabelControl37.Appearance.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.LabelControl37.Appearance.ForeColor = System.Drawing.Color.Navy
        Me.LabelControl37.Appearance.Options.UseBackColor = True
        Me.LabelControl37.Appearance.Options.UseFont = True
        Me.LabelControl37.Appearance.Options.UseForeColor = True
        Me.LabelControl37.Appearance.Options.UseTextOptions = True
        Me.LabelControl37.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.LabelControl37.Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.LabelControl37.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.LabelControl37.Location = New System.Drawing.Point(677, 59)
        Me.LabelControl37.Name = "LabelControl37"
        Me.LabelControl37.Size = New System.Drawing.Size(274, 26)
        Me.LabelControl37.TabIndex = 35
        Me.LabelControl37.Text = "PALETS"
        '
        'LOtPales
        '
        Me.LOtPales.Appearance.BackColor = System.Drawing.Color.GreenYellow
        Me.LOtPales.Appearance.Font = New System.Drawing.Font("Tahoma", 30.0!, System.Drawing.FontStyle.Bold)
        Me.LOtPales.Appearance.ForeColor = System.Drawing.Color.Navy
        Me.LOtPales.Appearance.Options.UseBackColor = True
        Me.LOtPales.Appearance.Options.UseFont = True
        Me.LOtPales.Appearance.Options.UseForeColor = True
        Me.LOtPales.Appearance.Options.UseTextOptions = True
        Me.LOtPales.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.LOtPales.Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.LOtPales.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.LOtPales.Location = New System.Drawing.Point(677, 59)
        Me.LOtPales.Name = "LOtPales"
        Me.LOtPales.Size = New System.Drawing.Size(274, 116)
        Me.LOtPales.TabIndex = 34
        Me.LOtPales.Text = "XX.X / XX.X"
        '
        'LOTsiguiente
        '
        Me.LOTsiguiente.Appearance.Font = New System.Drawing.Font("Tahoma", 12.0!)
        Me.LOTsiguiente.Appearance.ForeColor = System.Drawing.Color.Maroon
        Me.LOTsiguiente.Appearance.Options.UseFont = True
        Me.LOTsiguiente.Appearance.Options.UseForeColor = True
        Me.LOTsiguiente.Location = New System.Drawing.Point(274, 30)
        Me.LOTsiguiente.Name = "LOTsiguiente"
        Me.LOTsiguiente.Size = New System.Drawing.Size(82, 19)
        Me.LOTsiguiente.TabIndex = 23
        Me.LOTsiguiente.Text = "OT-000045"
        '
        'LOT
        '
        Me.LOT.Appearance.Font = New System.Drawing.Font("Tahoma", 18.0!, System.Drawing.FontStyle.Bold)
        Me.LOT.Appearance.Options.UseFont = True
        Me.LOT.Location = New System.Drawing.Point(274, 4)
        Me.LOT.Name = "LOT"
        Me.LOT.Size = New System.Drawing.Size(133, 29)
        Me.LOT.TabIndex = 22
        Me.LOT.Text = "OT-000034"
        '
        'LOtUdProd
        '
        Me.LOtUdProd.Appearance.BackColor = System.Drawing.Color.Yellow
        Me.LOtUdProd.Appearance.Font = New System.Drawing.Font("Tahoma", 16.0!)
        Me.LOtUdProd.Appearance.ForeColor = System.Drawing.Color.Navy
        Me.LOtUdProd.Appearance.Options.UseBackColor = True
        Me.LOtUdProd.Appearance.Options.UseFont = True
        Me.LOtUdProd.Appearance.Options.UseForeColor = True
        Me.LOtUdProd.Appearance.Options.UseTextOptions = True
        Me.LOtUdProd.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.LOtUdProd.Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.LOtUdProd.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.LOtUdProd.Location = New System.Drawing.Point(230, 150)
        Me.LOtUdProd.Name = "LOtUdProd"
        Me.LOtUdProd.Size = New System.Drawing.Size(202, 26)
        Me.LOtUdProd.TabIndex = 19
        Me.LOtUdProd.Text = "XXXX"
        '
        'LNombreArticuloSiguiente
        '
        Me.LNombreArticuloSiguiente.Appearance.Font = New System.Drawing.Font("Tahoma", 12.0!)
        Me.LNombreArticuloSiguiente.Appearance.ForeColor = System.Drawing.Color.Maroon
        Me.LNombreArticuloSiguiente.Appearance.Options.UseFont = True
        Me.LNombreArticuloSiguiente.Appearance.Options.UseForeColor = True
        Me.LNombreArticuloSiguiente.Location = New System.Drawing.Point(547, 30)
        Me.LNombreArticuloSiguiente.Name = "LNombreArticuloSiguiente"
        Me.LNombreArticuloSiguiente.Size = New System.Drawing.Size(87, 19)
        Me.LNombreArticuloSiguiente.TabIndex = 18
        Me.LNombreArticuloSiguiente.Text = "SOLOMILLO"
        '
        'LCodArticuloSiguiente
        '
        Me.LCodArticuloSiguiente.Appearance.Font = New System.Drawing.Font("Tahoma", 12.0!)
        Me.LCodArticuloSiguiente.Appearance.ForeColor = System.Drawing.Color.Maroon
        Me.LCodArticuloSiguiente.Appearance.Options.UseFont = True
        Me.LCodArticuloSiguiente.Appearance.Options.UseForeColor = True
        Me.LCodArticuloSiguiente.Location = New System.Drawing.Point(445, 30)
        Me.LCodArticuloSiguiente.Name = "LCodArticuloSiguiente"
        Me.LCodArticuloSiguiente.Size = New System.Drawing.Size(45, 19)
        Me.LCodArticuloSiguiente.TabIndex = 17
        Me.LCodArticuloSiguiente.Text = "04545"
        '
        'LabelControl9
        '
        Me.LabelControl9.Appearance.BackColor = System.Drawing.Color.Yellow
        Me.LabelControl9.Appearance.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.LabelControl9.Appearance.ForeColor = System.Drawing.Color.Navy
        Me.LabelControl9.Appearance.Options.UseBackColor = True
        Me.LabelControl9.Appearance.Options.UseFont = True
        Me.LabelControl9.Appearance.Options.UseForeColor = True
        Me.LabelControl9.Appearance.Options.UseTextOptions = True
        Me.LabelControl9.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.LabelControl9.Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.LabelControl9.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.LabelControl9.Location = New System.Drawing.Point(438, 59)
        Me.LabelControl9.Name = "LabelControl9"
        Me.LabelControl9.Size = New System.Drawing.Size(182, 26)
        Me.LabelControl9.TabIndex = 15
        Me.LabelControl9.Text = "PENDIENTES"
        '
        'LOtCajasPte
        '
        Me.LOtCajasPte.Appearance.BackColor = System.Drawing.Color.Yellow
        Me.LOtCajasPte.Appearance.Font = New System.Drawing.Font("Tahoma", 40.0!, System.Drawing.FontStyle.Bold)
        Me.LOtCajasPte.Appearance.ForeColor = System.Drawing.Color.Navy
        Me.LOtCajasPte.Appearance.Options.UseBackColor = True
        Me.LOtCajasPte.Appearance.Options.UseFont = True
        Me.LOtCajasPte.Appearance.Options.UseForeColor = True
        Me.LOtCajasPte.Appearance.Options.UseTextOptions = True
        Me.LOtCajasPte.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.LOtCajasPte.Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.LOtCajasPte.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.LOtCajasPte.Location = New System.Drawing.Point(438, 59)
        Me.LOtCajasPte.Name = "LOtCajasPte"
        Me.LOtCajasPte.Size = New System.Drawing.Size(194, 116)
        Me.LOtCajasPte.TabIndex = 14
        Me.LOtCajasPte.Text = "XXX.X"
        '
        'LabelControl7
        '
        Me.LabelControl7.Appearance.BackColor = System.Drawing.Color.Yellow
        Me.LabelControl7.Appearance.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.LabelControl7.Appearance.ForeColor = System.Drawing.Color.Navy
        Me.LabelControl7.Appearance.Options.UseBackColor = True
        Me.LabelControl7.Appearance.Options.UseFont = True
        Me.LabelControl7.Appearance.Options.UseForeColor = True
        Me.LabelControl7.Appearance.Options.UseTextOptions = True
        Me.LabelControl7.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.LabelControl7.Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.LabelControl7.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.LabelControl7.Location = New System.Drawing.Point(230, 59)
        Me.LabelControl7.Name = "LabelControl7"
        Me.LabelControl7.Size = New System.Drawing.Size(182, 26)
        Me.LabelControl7.TabIndex = 13
        Me.LabelControl7.Text = "PRODUCIDAS"
        '
        'LOtCajasProd
        '
        Me.LOtCajasProd.Appearance.BackColor = System.Drawing.Color.Yellow
        Me.LOtCajasProd.Appearance.Font = New System.Drawing.Font("Tahoma", 40.0!, System.Drawing.FontStyle.Bold)
        Me.LOtCajasProd.Appearance.ForeColor = System.Drawing.Color.Navy
        Me.LOtCajasProd.Appearance.Options.UseBackColor = True
        Me.LOtCajasProd.Appearance.Options.UseFont = True
        Me.LOtCajasProd.Appearance.Options.UseForeColor = True
        Me.LOtCajasProd.Appearance.Options.UseTextOptions = True
        Me.LOtCajasProd.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.LOtCajasProd.Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.LOtCajasProd.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.LOtCajasProd.Location = New System.Drawing.Point(230, 59)
        Me.LOtCajasProd.Name = "LOtCajasProd"
        Me.LOtCajasProd.Size = New System.Drawing.Size(202, 117)
        Me.LOtCajasProd.TabIndex = 12
        Me.LOtCajasProd.Text = "XXX.X"
        '
        'LNombreArticulo
        '
        Me.LNombreArticulo.Appearance.Font = New System.Drawing.Font("Tahoma", 17.0!, System.Drawing.FontStyle.Bold)
        Me.LNombreArticulo.Appearance.ForeColor = System.Drawing.Color.Maroon
        Me.LNombreArticulo.Appearance.Options.UseFont = True
        Me.LNombreArticulo.Appearance.Options.UseForeColor = True
        Me.LNombreArticulo.Location = New System.Drawing.Point(546, 5)
        Me.LNombreArticulo.Name = "LNombreArticulo"
        Me.LNombreArticulo.Size = New System.Drawing.Size(236, 28)
        Me.LNombreArticulo.TabIndex = 9
        Me.LNombreArticulo.Text = "FILETE FINO AJILLO"
        '
        'LCodArticulo
        '
        Me.LCodArticulo.Appearance.Font = New System.Drawing.Font("Tahoma", 17.0!, System.Drawing.FontStyle.Bold)
        Me.LCodArticulo.Appearance.ForeColor = System.Drawing.Color.Maroon
        Me.LCodArticulo.Appearance.Options.UseFont = True
        Me.LCodArticulo.Appearance.Options.UseForeColor = True
        Me.LCodArticulo.Location = New System.Drawing.Point(445, 5)
        Me.LCodArticulo.Name = "LCodArticulo"
        Me.LCodArticulo.Size = New System.Drawing.Size(75, 28)
        Me.LCodArticulo.TabIndex = 8
        Me.LCodArticulo.Text = "02345"
        '
        'LLOT
        '
        Me.LLOT.Appearance.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.LLOT.Appearance.Options.UseFont = True
        Me.LLOT.Location = New System.Drawing.Point(13, 8)
        Me.LLOT.Name = "LLOT"
        Me.LLOT.Size = New System.Drawing.Size(240, 19)
        Me.LLOT.TabIndex = 6
        Me.LLOT.Text = "ORDEN DE TRABAJO ACTUAL"
        '
        'PanelTopOrdenes
        '
        Me.PanelTopOrdenes.Controls.Add(Me.BFinalizarOT)
        Me.PanelTopOrdenes.Controls.Add(Me.BVerDetalle)
        Me.PanelTopOrdenes.Controls.Add(Me.BActivarOTSeleccionada)
        Me.PanelTopOrdenes.Controls.Add(Me.BVolver)
        Me.PanelTopOrdenes.Controls.Add(Me.BSplitHorizontal)
        Me.PanelTopOrdenes.Controls.Add(Me.BCambiarOP)
        Me.PanelTopOrdenes.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelTopOrdenes.Location = New System.Drawing.Point(0, 0)
        Me.PanelTopOrdenes.Name = "PanelTopOrdenes"
        Me.PanelTopOrdenes.Size = New System.Drawing.Size(1341, 50)
        Me.PanelTopOrdenes.TabIndex = 4
        '
        'BFinalizarOT
        '
        Me.BFinalizarOT.Appearance.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Bold)
        Me.BFinalizarOT.Appearance.Options.UseFont = True
        Me.BFinalizarOT.ImageOptions.Image = CType(resources.GetObject("BFinalizarOT.ImageOptions.Image"), System.Drawing.Image)
        Me.BFinalizarOT.Location = New System.Drawing.Point(572, 7)
        Me.BFinalizarOT.Name = "BFinalizarOT"
        Me.BFinalizarOT.Size = New System.Drawing.Size(175, 37)
        Me.BFinalizarOT.TabIndex = 7
        Me.BFinalizarOT.Text = "Finalizar O.T."
        '
        'BVerDetalle
        '
        Me.BVerDetalle.Appearance.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Bold)
        Me.BVerDetalle.Appearance.Options.UseFont = True
        Me.BVerDetalle.ImageOptions.Image = CType(resources.GetObject("BVerDetalle.ImageOptions.Image"), System.Drawing.Image)
        Me.BVerDetalle.Location = New System.Drawing.Point(160, 7)
        Me.BVerDetalle.Name = "BVerDetalle"
        Me.BVerDetalle.Size = New System.Drawing.Size(143, 37)
        Me.BVerDetalle.TabIndex = 6
        Me.BVerDetalle.Text = "Ver detalle"
        '
        'BActivarOTSeleccionada
        '
        Me.BActivarOTSeleccionada.Appearance.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Bold)
        Me.BActivarOTSeleccionada.Appearance.Options.UseFont = True
        Me.BActivarOTSeleccionada.ImageOptions.Image = CType(resources.GetObject("BActivarOTSeleccionada.ImageOptions.Image"), System.Drawing.Image)
        Me.BActivarOTSeleccionada.Location = New System.Drawing.Point(309, 7)
        Me.BActivarOTSeleccionada.Name = "BActivarOTSeleccionada"
        Me.BActivarOTSeleccionada.Size = New System.Drawing.Size(257, 37)
        Me.BActivarOTSeleccionada.TabIndex = 5
        Me.BActivarOTSeleccionada.Text = "Activar O.T. seleccionada"
        '
        'BVolver
        '
        Me.BVolver.Appearance.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Bold)
        Me.BVolver.Appearance.Options.UseFont = True
        Me.BVolver.ImageOptions.Image = CType(resources.GetObject("BVolver.ImageOptions.Image"), System.Drawing.Image)
        Me.BVolver.Location = New System.Drawing.Point(5, 7)
        Me.BVolver.Name = "BVolver"
        Me.BVolver.Size = New System.Drawing.Size(98, 37)
        Me.BVolver.TabIndex = 4
        Me.BVolver.Text = "Volver"
        '
        'BSplitHorizontal
        '
        Me.BSplitHorizontal.Appearance.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Bold)
        Me.BSplitHorizontal.Appearance.Options.UseFont = True
        Me.BSplitHorizontal.ImageOptions.Image = CType(resources.GetObject("BSplitHorizontal.ImageOptions.Image"), System.Drawing.Image)
        Me.BSplitHorizontal.Location = New System.Drawing.Point(109, 7)
        Me.BSplitHorizontal.Name = "BSplitHorizontal"
        Me.BSplitHorizontal.Size = New System.Drawing.Size(45, 37)
        Me.BSplitHorizontal.TabIndex = 3
        Me.BSplitHorizontal.Visible = False
        '
        'BCambiarOP
        '
        Me.BCambiarOP.Appearance.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Bold)
        Me.BCambiarOP.Appearance.Options.UseFont = True
        Me.BCambiarOP.ImageOptions.Image = CType(resources.GetObject("BCambiarOP.ImageOptions.Image"), System.Drawing.Image)
        Me.BCambiarOP.Location = New System.Drawing.Point(753, 7)
        Me.BCambiarOP.Name = "BCambiarOP"
        Me.BCambiarOP.Size = New System.Drawing.Size(177, 37)
        Me.BCambiarOP.TabIndex = 1
        Me.BCambiarOP.Text = "Cambiar O.P."
        '
        'BRepetirEtiqueta
        '
        Me.BRepetirEtiqueta.Appearance.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Bold)
        Me.BRepetirEtiqueta.Appearance.Options.UseFont = True
        Me.BRepetirEtiqueta.ImageOptions.Image = CType(resources.GetObject("BRepetirEtiqueta.ImageOptions.Image"), System.Drawing.Image)
        Me.BRepetirEtiqueta.Location = New System.Drawing.Point(14, 7)
        Me.BRepetirEtiqueta.Name = "BRepetirEtiqueta"
        Me.BRepetirEtiqueta.Size = New System.Drawing.Size(257, 37)
        Me.BRepetirEtiqueta.TabIndex = 3
        Me.BRepetirEtiqueta.Text = "Repetir última etiqueta"
        Me.BRepetirEtiqueta.Visible = False
        '
        'XtraTabC
        '
        Me.XtraTabC.AppearancePage.Header.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Bold)
        Me.XtraTabC.AppearancePage.Header.Options.UseFont = True
        Me.XtraTabC.Dock = System.Windows.Forms.DockStyle.Fill
        Me.XtraTabC.Location = New System.Drawing.Point(3, 85)
        Me.XtraTabC.Name = "XtraTabC"
        Me.XtraTabC.SelectedTabPage = Me.XtraTabPageEncajado
        Me.XtraTabC.Size = New System.Drawing.Size(1349, 619)
        Me.XtraTabC.TabIndex = 4
        Me.XtraTabC.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.XtraTabPageEncajado, Me.XtraTabPageOT, Me.XtraTabPageGrafico, Me.XtraTabPageTestigos, Me.XtraTabPageLogPLC})
        '
        'XtraTabPageEncajado
        '
        Me.XtraTabPageEncajado.Controls.Add(Me.PanelEncajado)
        Me.XtraTabPageEncajado.Name = "XtraTabPageEncajado"
        Me.XtraTabPageEncajado.Size = New System.Drawing.Size(1347, 589)
        Me.XtraTabPageEncajado.Text = "Encajado"
        '
        'XtraTabPageOT
        '
        Me.XtraTabPageOT.Controls.Add(Me.SplitC)
        Me.XtraTabPageOT.Name = "XtraTabPageOT"
        Me.XtraTabPageOT.Padding = New System.Windows.Forms.Padding(3)
        Me.XtraTabPageOT.Size = New System.Drawing.Size(1347, 589)
        Me.XtraTabPageOT.Text = "Ordenes de trabajo"
        '
        'SplitC
        '
        Me.SplitC.Collapsed = True
        Me.SplitC.CollapsePanel = DevExpress.XtraEditors.SplitCollapsePanel.Panel2
        Me.SplitC.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitC.Horizontal = False
        Me.SplitC.Location = New System.Drawing.Point(3, 3)
        Me.SplitC.Name = "SplitC"
        '
        'SplitC.Panel1
        '
        Me.SplitC.Panel1.Controls.Add(Me.GridOts)
        Me.SplitC.Panel1.Controls.Add(Me.PanelTopOrdenes)
        Me.SplitC.Panel1.Text = "Panel1"
        '
        'SplitC.Panel2
        '
        Me.SplitC.Panel2.Controls.Add(Me.GridPalets)
        Me.SplitC.Panel2.Controls.Add(Me.PanelControl2)
        Me.SplitC.Panel2.Text = "Panel2"
        Me.SplitC.Size = New System.Drawing.Size(1341, 583)
        Me.SplitC.SplitterPosition = 272
        Me.SplitC.TabIndex = 17
        Me.SplitC.Text = "SplitContainerControl1"
        '
        'GridOts
        '
        Me.GridOts.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridOts.Font = New System.Drawing.Font("Tahoma", 14.0!)
        Me.GridOts.Location = New System.Drawing.Point(0, 50)
        Me.GridOts.MainView = Me.GridView9
        Me.GridOts.Name = "GridOts"
        Me.GridOts.Size = New System.Drawing.Size(1341, 523)
        Me.GridOts.TabIndex = 16
        Me.GridOts.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridView9})
        '
        'GridView9
        '
        Me.GridView9.GridControl = Me.GridOts
        Me.GridView9.LevelIndent = 0
        Me.GridView9.Name = "GridView9"
        Me.GridView9.OptionsBehavior.AllowAddRows = DevExpress.Utils.DefaultBoolean.[False]
        Me.GridView9.OptionsBehavior.AllowDeleteRows = DevExpress.Utils.DefaultBoolean.[False]
        Me.GridView9.OptionsBehavior.Editable = False
        Me.GridView9.OptionsBehavior.ReadOnly = True
        Me.GridView9.OptionsSelection.MultiSelect = True
        Me.GridView9.OptionsView.ColumnAutoWidth = False
        Me.GridView9.OptionsView.ShowFooter = True
        Me.GridView9.PreviewIndent = 0
        Me.GridView9.VertScrollTipFieldName = "COD_FACTURA"
        '
        'GridPalets
        '
        Me.GridPalets.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridPalets.Font = New System.Drawing.Font("Tahoma", 14.0!)
        Me.GridPalets.Location = New System.Drawing.Point(0, 50)
        Me.GridPalets.MainView = Me.GridView1
        Me.GridPalets.Name = "GridPalets"
        Me.GridPalets.Size = New System.Drawing.Size(0, 0)
        Me.GridPalets.TabIndex = 17
        Me.GridPalets.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridView1})
        '
        'GridView1
        '
        Me.GridView1.GridControl = Me.GridPalets
        Me.GridView1.LevelIndent = 0
        Me.GridView1.Name = "GridView1"
        Me.GridView1.OptionsBehavior.AllowAddRows = DevExpress.Utils.DefaultBoolean.[False]
        Me.GridView1.OptionsBehavior.AllowDeleteRows = DevExpress.Utils.DefaultBoolean.[False]
        Me.GridView1.OptionsBehavior.Editable = False
        Me.GridView1.OptionsBehavior.ReadOnly = True
        Me.GridView1.OptionsSelection.MultiSelect = True
        Me.GridView1.OptionsView.ColumnAutoWidth = False
        Me.GridView1.OptionsView.ShowFooter = True
        Me.GridView1.PreviewIndent = 0
        Me.GridView1.VertScrollTipFieldName = "COD_FACTURA"
        '
        'PanelControl2
        '
        Me.PanelControl2.Controls.Add(Me.LRepetirEtiquetas)
        Me.PanelControl2.Controls.Add(Me.BRepetirEtiqueta)
        Me.PanelControl2.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelControl2.Location = New System.Drawing.Point(0, 0)
        Me.PanelControl2.Name = "PanelControl2"
        Me.PanelControl2.Size = New System.Drawing.Size(0, 50)
        Me.PanelControl2.TabIndex = 5
        '
        'LRepetirEtiquetas
        '
        Me.LRepetirEtiquetas.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LRepetirEtiquetas.Appearance.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.LRepetirEtiquetas.Appearance.Options.UseFont = True
        Me.LRepetirEtiquetas.Location = New System.Drawing.Point(-19, 5)
        Me.LRepetirEtiquetas.Name = "LRepetirEtiquetas"
        Me.LRepetirEtiquetas.Size = New System.Drawing.Size(10, 19)
        Me.LRepetirEtiquetas.TabIndex = 11
        Me.LRepetirEtiquetas.Text = ".."
        '
        'XtraTabPageGrafico
        '
        Me.XtraTabPageGrafico.Controls.Add(Me.SplitCGrafico)
        Me.XtraTabPageGrafico.Name = "XtraTabPageGrafico"
        Me.XtraTabPageGrafico.Size = New System.Drawing.Size(1347, 589)
        Me.XtraTabPageGrafico.Text = "Gráfico"
        '
        'SplitCGrafico
        '
        Me.SplitCGrafico.Collapsed = True
        Me.SplitCGrafico.CollapsePanel = DevExpress.XtraEditors.SplitCollapsePanel.Panel2
        Me.SplitCGrafico.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitCGrafico.Horizontal = False
        Me.SplitCGrafico.Location = New System.Drawing.Point(0, 0)
        Me.SplitCGrafico.Name = "SplitCGrafico"
        '
        'SplitCGrafico.Panel1
        '
        Me.SplitCGrafico.Panel1.Controls.Add(Me.Pict1)
        Me.SplitCGrafico.Panel1.Text = "Panel1"
        '
        'SplitCGrafico.Panel2
        '
        Me.SplitCGrafico.Panel2.Text = "Panel2"
        Me.SplitCGrafico.Size = New System.Drawing.Size(1347, 589)
        Me.SplitCGrafico.SplitterPosition = 373
        Me.SplitCGrafico.TabIndex = 0
        Me.SplitCGrafico.Text = "SplitContainerControl1"
        '
        'Pict1
        '
        Me.Pict1.BackColor = System.Drawing.Color.White
        Me.Pict1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Pict1.Location = New System.Drawing.Point(0, 0)
        Me.Pict1.Name = "Pict1"
        Me.Pict1.Size = New System.Drawing.Size(1347, 579)
        Me.Pict1.TabIndex = 1
        Me.Pict1.TabStop = False
        '
        'XtraTabPageTestigos
        '
        Me.XtraTabPageTestigos.Controls.Add(Me.SplitCLotes)
        Me.XtraTabPageTestigos.Controls.Add(Me.PanelControl1)
        Me.XtraTabPageTestigos.Name = "XtraTabPageTestigos"
        Me.XtraTabPageTestigos.Padding = New System.Windows.Forms.Padding(4)
        Me.XtraTabPageTestigos.Size = New System.Drawing.Size(1347, 589)
        Me.XtraTabPageTestigos.Text = "Lotes y testigos"
        '
        'SplitCLotes
        '
        Me.SplitCLotes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitCLotes.FixedPanel = DevExpress.XtraEditors.SplitFixedPanel.Panel2
        Me.SplitCLotes.Horizontal = False
        Me.SplitCLotes.Location = New System.Drawing.Point(4, 37)
        Me.SplitCLotes.Name = "SplitCLotes"
        '
        'SplitCLotes.Panel1
        '
        Me.SplitCLotes.Panel1.Controls.Add(Me.GridTestigos)
        Me.SplitCLotes.Panel1.Text = "Panel1"
        '
        'SplitCLotes.Panel2
        '
        Me.SplitCLotes.Panel2.Controls.Add(Me.GridEncolados)
        Me.SplitCLotes.Panel2.Controls.Add(Me.PanelControl3)
        Me.SplitCLotes.Panel2.Text = "Panel2"
        Me.SplitCLotes.Size = New System.Drawing.Size(1339, 548)
        Me.SplitCLotes.SplitterPosition = 192
        Me.SplitCLotes.TabIndex = 18
        '
        'GridTestigos
        '
        Me.GridTestigos.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridTestigos.Font = New System.Drawing.Font("Tahoma", 14.0!)
        Me.GridTestigos.Location = New System.Drawing.Point(0, 0)
        Me.GridTestigos.MainView = Me.GridView2
        Me.GridTestigos.Name = "GridTestigos"
        Me.GridTestigos.Size = New System.Drawing.Size(1339, 346)
        Me.GridTestigos.TabIndex = 17
        Me.GridTestigos.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridView2})
        '
        'GridView2
        '
        Me.GridView2.Appearance.HeaderPanel.Font = New System.Drawing.Font("Tahoma", 12.0!)
        Me.GridView2.Appearance.HeaderPanel.Options.UseFont = True
        Me.GridView2.Appearance.Row.Font = New System.Drawing.Font("Tahoma", 12.0!)
        Me.GridView2.Appearance.Row.Options.UseFont = True
        Me.GridView2.GridControl = Me.GridTestigos
        Me.GridView2.LevelIndent = 0
        Me.GridView2.Name = "GridView2"
        Me.GridView2.OptionsBehavior.AllowAddRows = DevExpress.Utils.DefaultBoolean.[False]
        Me.GridView2.OptionsBehavior.AllowDeleteRows = DevExpress.Utils.DefaultBoolean.[False]
        Me.GridView2.OptionsBehavior.Editable = False
        Me.GridView2.OptionsBehavior.ReadOnly = True
        Me.GridView2.OptionsSelection.MultiSelect = True
        Me.GridView2.OptionsView.ColumnAutoWidth = False
        Me.GridView2.OptionsView.ShowFooter = True
        Me.GridView2.OptionsView.ShowGroupPanel = False
        Me.GridView2.PreviewIndent = 0
        Me.GridView2.VertScrollTipFieldName = "COD_FACTURA"
        '
        'GridEncolados
        '
        Me.GridEncolados.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridEncolados.Font = New System.Drawing.Font("Tahoma", 14.0!)
        Me.GridEncolados.Location = New System.Drawing.Point(0, 33)
        Me.GridEncolados.MainView = Me.GridView3
        Me.GridEncolados.Name = "GridEncolados"
        Me.GridEncolados.Size = New System.Drawing.Size(1339, 159)
        Me.GridEncolados.TabIndex = 18
        Me.GridEncolados.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridView3})
        '
        'GridView3
        '
        Me.GridView3.Appearance.HeaderPanel.Font = New System.Drawing.Font("Tahoma", 12.0!)
        Me.GridView3.Appearance.HeaderPanel.Options.UseFont = True
        Me.GridView3.Appearance.Row.Font = New System.Drawing.Font("Tahoma", 12.0!)
        Me.GridView3.Appearance.Row.Options.UseFont = True
        Me.GridView3.GridControl = Me.GridEncolados
        Me.GridView3.LevelIndent = 0
        Me.GridView3.Name = "GridView3"
        Me.GridView3.OptionsBehavior.AllowAddRows = DevExpress.Utils.DefaultBoolean.[False]
        Me.GridView3.OptionsBehavior.AllowDeleteRows = DevExpress.Utils.DefaultBoolean.[False]
        Me.GridView3.OptionsBehavior.Editable = False
        Me.GridView3.OptionsBehavior.ReadOnly = True
        Me.GridView3.OptionsSelection.MultiSelect = True
        Me.GridView3.OptionsView.ColumnAutoWidth = False
        Me.GridView3.OptionsView.ShowGroupPanel = False
        Me.GridView3.PreviewIndent = 0
        Me.GridView3.VertScrollTipFieldName = "COD_FACTURA"
        '
        'PanelControl3
        '
        Me.PanelControl3.Controls.Add(Me.LabelControl10)
        Me.PanelControl3.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelControl3.Location = New System.Drawing.Point(0, 0)
        Me.PanelControl3.Name = "PanelControl3"
        Me.PanelControl3.Size = New System.Drawing.Size(1339, 33)
        Me.PanelControl3.TabIndex = 6
        '
        'LabelControl10
        '
        Me.LabelControl10.Appearance.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.LabelControl10.Appearance.Options.UseFont = True
        Me.LabelControl10.Location = New System.Drawing.Point(5, 8)
        Me.LabelControl10.Name = "LabelControl10"
        Me.LabelControl10.Size = New System.Drawing.Size(255, 19)
        Me.LabelControl10.TabIndex = 10
        Me.LabelControl10.Text = "ENCOLADOS DEL LOTE ACTUAL"
        '
        'PanelControl1
        '
        Me.PanelControl1.Controls.Add(Me.LabelControl4)
        Me.PanelControl1.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelControl1.Location = New System.Drawing.Point(4, 4)
        Me.PanelControl1.Name = "PanelControl1"
        Me.PanelControl1.Size = New System.Drawing.Size(1339, 33)
        Me.PanelControl1.TabIndex = 5
        '
        'LabelControl4
        '
        Me.LabelControl4.Appearance.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.LabelControl4.Appearance.Options.UseFont = True
        Me.LabelControl4.Location = New System.Drawing.Point(5, 8)
        Me.LabelControl4.Name = "LabelControl4"
        Me.LabelControl4.Size = New System.Drawing.Size(156, 19)
        Me.LabelControl4.TabIndex = 10
        Me.LabelControl4.Text = "LOTES Y TESTIGOS"
        '
        'XtraTabPageLogPLC
        '
        Me.XtraTabPageLogPLC.Controls.Add(Me.LLog)
        Me.XtraTabPageLogPLC.Name = "XtraTabPageLogPLC"
        Me.XtraTabPageLogPLC.Padding = New System.Windows.Forms.Padding(3)
        Me.XtraTabPageLogPLC.Size = New System.Drawing.Size(1347, 589)
        Me.XtraTabPageLogPLC.Text = "Log PLC"
        '
        'LLog
        '
        Me.LLog.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LLog.HorizontalScrollbar = True
        Me.LLog.Location = New System.Drawing.Point(3, 3)
        Me.LLog.Name = "LLog"
        Me.LLog.Size = New System.Drawing.Size(1341, 583)
        Me.LLog.TabIndex = 10
        '
        'Timer1
        '
        Me.Timer1.Interval = 15000
        '
        'FEncajado
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1355, 707)
        Me.Controls.Add(Me.XtraTabC)
        Me.Controls.Add(Me.PanelTop)
        Me.KeyPreview = True
        Me.Name = "FEncajado"
        Me.Padding = New System.Windows.Forms.Padding(3)
        Me.Text = "Encajado"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.PanelTop, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelTop.ResumeLayout(False)
        Me.PanelTop.PerformLayout()
        CType(Me.CoLinea.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PanelEncajado, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelEncajado.ResumeLayout(False)
        CType(Me.PanelLote, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelLote.ResumeLayout(False)
        Me.PanelLote.PerformLayout()
        CType(Me.ChConfirmarLoteAlGrabar.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TFechaEnvase.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TEnfardado.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PanelPale, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelPale.ResumeLayout(False)
        Me.PanelPale.PerformLayout()
        CType(Me.ListLotesPalet, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ChConfirmarBarquetas.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ChConfirmarCajas.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PanelPedido, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelPedido.ResumeLayout(False)
        Me.PanelPedido.PerformLayout()
        CType(Me.ChVerPedidosFinalizados.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PanelOt, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelOt.ResumeLayout(False)
        Me.PanelOt.PerformLayout()
        CType(Me.PanelTopOrdenes, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelTopOrdenes.ResumeLayout(False)
        CType(Me.XtraTabC, System.ComponentModel.ISupportInitialize).EndInit()
        Me.XtraTabC.ResumeLayout(False)
        Me.XtraTabPageEncajado.ResumeLayout(False)
        Me.XtraTabPageOT.ResumeLayout(False)
        CType(Me.SplitC.Panel1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitC.Panel1.ResumeLayout(False)
        CType(Me.SplitC.Panel2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitC.Panel2.ResumeLayout(False)
        CType(Me.SplitC, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitC.ResumeLayout(False)
        CType(Me.GridOts, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridPalets, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PanelControl2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelControl2.ResumeLayout(False)
        Me.PanelControl2.PerformLayout()
        Me.XtraTabPageGrafico.ResumeLayout(False)
        CType(Me.SplitCGrafico.Panel1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitCGrafico.Panel1.ResumeLayout(False)
        CType(Me.SplitCGrafico.Panel2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SplitCGrafico, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitCGrafico.ResumeLayout(False)
        CType(Me.Pict1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.XtraTabPageTestigos.ResumeLayout(False)
        CType(Me.SplitCLotes.Panel1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitCLotes.Panel1.ResumeLayout(False)
        CType(Me.SplitCLotes.Panel2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitCLotes.Panel2.ResumeLayout(False)
        CType(Me.SplitCLotes, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitCLotes.ResumeLayout(False)
        CType(Me.GridTestigos, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridEncolados, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PanelControl3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelControl3.ResumeLayout(False)
        Me.PanelControl3.PerformLayout()
        CType(Me.PanelControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelControl1.ResumeLayout(False)
        Me.PanelControl1.PerformLayout()
        Me.XtraTabPageLogPLC.ResumeLayout(False)
        CType(Me.LLog, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class

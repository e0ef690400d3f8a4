Partial Class FormPlantilla
    Inherits DevExpress.XtraEditors.XtraForm

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormPlantilla))
        Me.BarManager1 = New DevExpress.XtraBars.BarManager(Me.components)
        Me.Bar1 = New DevExpress.XtraBars.Bar()
        Me.Bar2 = New DevExpress.XtraBars.Bar()
        Me.BsiOpciones = New DevExpress.XtraBars.BarSubItem()
        Me.ChMostrarFases = New DevExpress.XtraBars.BarCheckItem()
        Me.BBI_EditarCabecera = New DevExpress.XtraBars.BarButtonItem()
        Me.BBI_ClonarOrden = New DevExpress.XtraBars.BarButtonItem()
        Me.BBI_Imprimir = New DevExpress.XtraBars.BarButtonItem()
        Me.BBI_VistaPrevia = New DevExpress.XtraBars.BarButtonItem()
        Me.BBI_Grabar = New DevExpress.XtraBars.BarButtonItem()
        Me.BBI_DeclararLoteSGI = New DevExpress.XtraBars.BarButtonItem()
        Me.BBI_Aceptar = New DevExpress.XtraBars.BarButtonItem()
        Me.BBI_Cancelar = New DevExpress.XtraBars.BarButtonItem()
        Me.Bar3 = New DevExpress.XtraBars.Bar()
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        Me.BarButtonItem1 = New DevExpress.XtraBars.BarButtonItem()
        Me.BBI_MostrarFases = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem2 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarSubItem1 = New DevExpress.XtraBars.BarSubItem()
        Me.PanelTop = New DevExpress.XtraEditors.PanelControl()
        Me.TFecha = New DevExpress.XtraEditors.ButtonEdit()
        Me.LLFecha = New DevExpress.XtraEditors.LabelControl()
        Me.TNombre = New DevExpress.XtraEditors.TextEdit()
        Me.LNombre = New DevExpress.XtraEditors.LabelControl()
        Me.TCodigo = New DevExpress.XtraEditors.TextEdit()
        Me.LCodigo = New DevExpress.XtraEditors.LabelControl()
        Me.PanelInf = New DevExpress.XtraEditors.PanelControl()
        Me.XtraTabControlDetalle = New DevExpress.XtraTab.XtraTabControl()
        Me.XtraTabPageDetalle = New DevExpress.XtraTab.XtraTabPage()
        Me.SplitContainerControl1 = New DevExpress.XtraEditors.SplitContainerControl()
        Me.BFamilia = New DevExpress.XtraEditors.SimpleButton()
        Me.TFamilia = New DevExpress.XtraEditors.TextEdit()
        Me.LLArtGen = New DevExpress.XtraEditors.LabelControl()
        Me.LArtGen = New DevExpress.XtraEditors.LabelControl()
        Me.LArtGenNombre = New DevExpress.XtraEditors.LabelControl()
        Me.LLFamilia = New DevExpress.XtraEditors.LabelControl()
        Me.LLCantidad = New DevExpress.XtraEditors.LabelControl()
        Me.LUnidades = New DevExpress.XtraEditors.LabelControl()
        Me.LPeso = New DevExpress.XtraEditors.LabelControl()
        Me.BNuevo = New DevExpress.XtraEditors.SimpleButton()
        Me.LabelControl4 = New DevExpress.XtraEditors.LabelControl()
        Me.BGrabarDetalle = New DevExpress.XtraEditors.SimpleButton()
        Me.GridDetalle = New DevExpress.XtraGrid.GridControl()
        Me.GridView4 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.LLinea = New DevExpress.XtraEditors.LabelControl()
        Me.XtraTabPagePedidos = New DevExpress.XtraTab.XtraTabPage()
        Me.GridPedidos = New DevExpress.XtraGrid.GridControl()
        Me.GridView5 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.PanelBarraPed = New DevExpress.XtraEditors.PanelControl()
        Me.BCalcularUnidades = New DevExpress.XtraEditors.SimpleButton()
        Me.ChPedVerSoloFilaActual = New DevExpress.XtraEditors.CheckEdit()
        Me.BRehacerListaPed = New DevExpress.XtraEditors.SimpleButton()
        Me.BAsignarPed = New DevExpress.XtraEditors.SimpleButton()
        Me.PanelFiltrosPed = New DevExpress.XtraEditors.PanelControl()
        Me.GrPedArticulo = New DevExpress.XtraEditors.GroupControl()
        Me.CoPedEstado = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.LPedEstado = New DevExpress.XtraEditors.LabelControl()
        Me.TPedArticulo = New DevExpress.XtraEditors.ButtonEdit()
        Me.LPedArticulo = New DevExpress.XtraEditors.LabelControl()
        Me.TPedFamilia = New DevExpress.XtraEditors.ButtonEdit()
        Me.LabelControl6 = New DevExpress.XtraEditors.LabelControl()
        Me.GrPedTercero = New DevExpress.XtraEditors.GroupControl()
        Me.TPedCliente = New DevExpress.XtraEditors.ButtonEdit()
        Me.LPedCliente = New DevExpress.XtraEditors.LabelControl()
        Me.TPedTipoCliente = New DevExpress.XtraEditors.ButtonEdit()
        Me.LPedTipoCliente = New DevExpress.XtraEditors.LabelControl()
        Me.GrFechaEntrega = New DevExpress.XtraEditors.GroupControl()
        Me.BFechaEntregaMas = New DevExpress.XtraEditors.SimpleButton()
        Me.BFechaEntregaMenos = New DevExpress.XtraEditors.SimpleButton()
        Me.BFechaEntregaHoy = New DevExpress.XtraEditors.SimpleButton()
        Me.TFechaEntregaHasta = New DevExpress.XtraEditors.ButtonEdit()
        Me.LFechaEntregaHasta = New DevExpress.XtraEditors.LabelControl()
        Me.TFechaEntregaDesde = New DevExpress.XtraEditors.ButtonEdit()
        Me.LFechaEntregaDesde = New DevExpress.XtraEditors.LabelControl()
        Me.SplitC1 = New DevExpress.XtraEditors.SplitContainerControl()
        Me.GridFases = New DevExpress.XtraGrid.GridControl()
        Me.GridView3 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.PanelFases = New DevExpress.XtraEditors.PanelControl()
        Me.BFasesBajar = New DevExpress.XtraEditors.SimpleButton()
        Me.BFasesSubir = New DevExpress.XtraEditors.SimpleButton()
        Me.BFasesBorrar = New DevExpress.XtraEditors.SimpleButton()
        Me.BFasesEditar = New DevExpress.XtraEditors.SimpleButton()
        Me.BFasesNuevo = New DevExpress.XtraEditors.SimpleButton()
        Me.LabelControl1 = New DevExpress.XtraEditors.LabelControl()
        Me.SplitCElementos = New DevExpress.XtraEditors.SplitContainerControl()
        Me.GridMp = New DevExpress.XtraGrid.GridControl()
        Me.GridView1 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.PanelControl1 = New DevExpress.XtraEditors.PanelControl()
        Me.BUnidadesMP = New DevExpress.XtraEditors.SimpleButton()
        Me.BCanalesMP = New DevExpress.XtraEditors.SimpleButton()
        Me.BMpBajar = New DevExpress.XtraEditors.SimpleButton()
        Me.BMpSubir = New DevExpress.XtraEditors.SimpleButton()
        Me.BMpBorrar = New DevExpress.XtraEditors.SimpleButton()
        Me.BMpEditar = New DevExpress.XtraEditors.SimpleButton()
        Me.BMpNuevo = New DevExpress.XtraEditors.SimpleButton()
        Me.LabelControl2 = New DevExpress.XtraEditors.LabelControl()
        Me.GridPt = New DevExpress.XtraGrid.GridControl()
        Me.GridView2 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.PanelControl2 = New DevExpress.XtraEditors.PanelControl()
        Me.BUnidadesPT = New DevExpress.XtraEditors.SimpleButton()
        Me.ChArtGenMP = New DevExpress.XtraEditors.CheckEdit()
        Me.ChMostrarLineasCero = New DevExpress.XtraEditors.CheckEdit()
        Me.BPtCambiar = New DevExpress.XtraEditors.SimpleButton()
        Me.ChMostrarDetalle = New DevExpress.XtraEditors.CheckEdit()
        Me.BPtBajar = New DevExpress.XtraEditors.SimpleButton()
        Me.BPtSubir = New DevExpress.XtraEditors.SimpleButton()
        Me.BPtBorrar = New DevExpress.XtraEditors.SimpleButton()
        Me.BPtEditar = New DevExpress.XtraEditors.SimpleButton()
        Me.BPtNuevo = New DevExpress.XtraEditors.SimpleButton()
        Me.LabelControl3 = New DevExpress.XtraEditors.LabelControl()
        Me.SplitDetalle = New DevExpress.XtraEditors.SplitContainerControl()
        Me.TFechaDeclaracionLote = New DevExpress.XtraEditors.ButtonEdit()
        Me.LabelControl5 = New DevExpress.XtraEditors.LabelControl()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PanelTop, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelTop.SuspendLayout()
        CType(Me.TFecha.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TNombre.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TCodigo.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PanelInf, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelInf.SuspendLayout()
        CType(Me.XtraTabControlDetalle, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.XtraTabControlDetalle.SuspendLayout()
        Me.XtraTabPageDetalle.SuspendLayout()
        CType(Me.SplitContainerControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SplitContainerControl1.Panel1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainerControl1.Panel1.SuspendLayout()
        CType(Me.SplitContainerControl1.Panel2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainerControl1.Panel2.SuspendLayout()
        Me.SplitContainerControl1.SuspendLayout()
        CType(Me.TFamilia.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridDetalle, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.XtraTabPagePedidos.SuspendLayout()
        CType(Me.GridPedidos, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PanelBarraPed, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelBarraPed.SuspendLayout()
        CType(Me.ChPedVerSoloFilaActual.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PanelFiltrosPed, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelFiltrosPed.SuspendLayout()
        CType(Me.GrPedArticulo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GrPedArticulo.SuspendLayout()
        CType(Me.CoPedEstado.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TPedArticulo.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TPedFamilia.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GrPedTercero, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GrPedTercero.SuspendLayout()
        CType(Me.TPedCliente.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TPedTipoCliente.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GrFechaEntrega, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GrFechaEntrega.SuspendLayout()
        CType(Me.TFechaEntregaHasta.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TFechaEntregaDesde.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SplitC1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SplitC1.Panel1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitC1.Panel1.SuspendLayout()
        CType(Me.SplitC1.Panel2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitC1.Panel2.SuspendLayout()
        Me.SplitC1.SuspendLayout()
        CType(Me.GridFases, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PanelFases, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelFases.SuspendLayout()
        CType(Me.SplitCElementos, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SplitCElementos.Panel1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitCElementos.Panel1.SuspendLayout()
        CType(Me.SplitCElementos.Panel2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitCElementos.Panel2.SuspendLayout()
        Me.SplitCElementos.SuspendLayout()
        CType(Me.GridMp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PanelControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelControl1.SuspendLayout()
        CType(Me.GridPt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PanelControl2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelControl2.SuspendLayout()
        CType(Me.ChArtGenMP.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ChMostrarLineasCero.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ChMostrarDetalle.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SplitDetalle, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SplitDetalle.Panel1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitDetalle.Panel1.SuspendLayout()
        CType(Me.SplitDetalle.Panel2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitDetalle.Panel2.SuspendLayout()
        Me.SplitDetalle.SuspendLayout()
        CType(Me.TFechaDeclaracionLote.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'BarManager1
        '
        Me.BarManager1.Bars.AddRange(New DevExpress.XtraBars.Bar() {Me.Bar1, Me.Bar2, Me.Bar3})
        Me.BarManager1.DockControls.Add(Me.barDockControlTop)
        Me.BarManager1.DockControls.Add(Me.barDockControlBottom)
        Me.BarManager1.DockControls.Add(Me.barDockControlLeft)
        Me.BarManager1.DockControls.Add(Me.barDockControlRight)
        Me.BarManager1.Form = Me
        Me.BarManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.BBI_Aceptar, Me.BBI_Cancelar, Me.BBI_Grabar, Me.BarButtonItem1, Me.BsiOpciones, Me.BBI_MostrarFases, Me.ChMostrarFases, Me.BarButtonItem2, Me.BarSubItem1, Me.BBI_Imprimir, Me.BBI_VistaPrevia, Me.BBI_EditarCabecera, Me.BBI_ClonarOrden, Me.BBI_DeclararLoteSGI})
        Me.BarManager1.MainMenu = Me.Bar2
        Me.BarManager1.MaxItemId = 14
        Me.BarManager1.StatusBar = Me.Bar3
        '
        'Bar1
        '
        Me.Bar1.BarName = "Herramientas"
        Me.Bar1.DockCol = 0
        Me.Bar1.DockRow = 1
        Me.Bar1.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.Bar1.Text = "Herramientas"
        '
        'Bar2
        '
        Me.Bar2.BarName = "Menú principal"
        Me.Bar2.DockCol = 0
        Me.Bar2.DockRow = 0
        Me.Bar2.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.Bar2.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.BsiOpciones), New DevExpress.XtraBars.LinkPersistInfo(Me.BBI_Imprimir, True), New DevExpress.XtraBars.LinkPersistInfo(Me.BBI_VistaPrevia), New DevExpress.XtraBars.LinkPersistInfo(Me.BBI_Grabar, True), New DevExpress.XtraBars.LinkPersistInfo(Me.BBI_DeclararLoteSGI, True), New DevExpress.XtraBars.LinkPersistInfo(Me.BBI_Aceptar, True), New DevExpress.XtraBars.LinkPersistInfo(Me.BBI_Cancelar)})
        Me.Bar2.OptionsBar.MultiLine = True
        Me.Bar2.OptionsBar.UseWholeRow = True
        Me.Bar2.Text = "Menú principal"
        '
        'BsiOpciones
        '
        Me.BsiOpciones.Caption = "Opciones"
        Me.BsiOpciones.Id = 4
        Me.BsiOpciones.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.ChMostrarFases), New DevExpress.XtraBars.LinkPersistInfo(Me.BBI_EditarCabecera, True), New DevExpress.XtraBars.LinkPersistInfo(Me.BBI_ClonarOrden, True)})
        Me.BsiOpciones.Name = "BsiOpciones"
        '
        'ChMostrarFases
        '
        Me.ChMostrarFases.BindableChecked = True
        Me.ChMostrarFases.Caption = "Mostrar fases"
        Me.ChMostrarFases.Checked = True
        Me.ChMostrarFases.Id = 6
        Me.ChMostrarFases.Name = "ChMostrarFases"
        '
        'BBI_EditarCabecera
        '
        Me.BBI_EditarCabecera.Caption = "Editar registro de cabecera"
        Me.BBI_EditarCabecera.Id = 11
        Me.BBI_EditarCabecera.Name = "BBI_EditarCabecera"
        '
        'BBI_ClonarOrden
        '
        Me.BBI_ClonarOrden.Caption = "Clonar orden de producción"
        Me.BBI_ClonarOrden.Id = 12
        Me.BBI_ClonarOrden.Name = "BBI_ClonarOrden"
        '
        'BBI_Imprimir
        '
        Me.BBI_Imprimir.Caption = "Imprimir"
        Me.BBI_Imprimir.Id = 9
        Me.BBI_Imprimir.ImageOptions.Image = CType(resources.GetObject("BBI_Imprimir.ImageOptions.Image"), System.Drawing.Image)
        Me.BBI_Imprimir.ImageOptions.LargeImage = CType(resources.GetObject("BBI_Imprimir.ImageOptions.LargeImage"), System.Drawing.Image)
        Me.BBI_Imprimir.Name = "BBI_Imprimir"
        '
        'BBI_VistaPrevia
        '
        Me.BBI_VistaPrevia.Caption = "Vista previa"
        Me.BBI_VistaPrevia.Id = 10
        Me.BBI_VistaPrevia.ImageOptions.Image = CType(resources.GetObject("BBI_VistaPrevia.ImageOptions.Image"), System.Drawing.Image)
        Me.BBI_VistaPrevia.ImageOptions.LargeImage = CType(resources.GetObject("BBI_VistaPrevia.ImageOptions.LargeImage"), System.Drawing.Image)
        Me.BBI_VistaPrevia.Name = "BBI_VistaPrevia"
        '
        'BBI_Grabar
        '
        Me.BBI_Grabar.Caption = "Grabar"
        Me.BBI_Grabar.Id = 2
        Me.BBI_Grabar.ImageOptions.Image = My.Resources.Resources.save_16x16
        Me.BBI_Grabar.ImageOptions.LargeImage = My.Resources.Resources.save_32x32
        Me.BBI_Grabar.Name = "BBI_Grabar"
        Me.BBI_Grabar.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        '
        'BBI_DeclararLoteSGI
        '
        Me.BBI_DeclararLoteSGI.Caption = "Declarar lote en SGI"
        Me.BBI_DeclararLoteSGI.Id = 13
        Me.BBI_DeclararLoteSGI.Name = "BBI_DeclararLoteSGI"
        '
        'BBI_Aceptar
        '
        Me.BBI_Aceptar.Caption = "(F3) Aceptar"
        Me.BBI_Aceptar.Id = 0
        Me.BBI_Aceptar.ImageOptions.Image = My.Resources.Resources.Apply_16x16
        Me.BBI_Aceptar.ImageOptions.LargeImage = My.Resources.Resources.Apply_32x32
        Me.BBI_Aceptar.Name = "BBI_Aceptar"
        Me.BBI_Aceptar.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        '
        'BBI_Cancelar
        '
        Me.BBI_Cancelar.Caption = "Cancelar"
        Me.BBI_Cancelar.Id = 1
        Me.BBI_Cancelar.ImageOptions.Image = My.Resources.Resources.Cancel_16x16
        Me.BBI_Cancelar.ImageOptions.LargeImage = My.Resources.Resources.Cancel_32x32
        Me.BBI_Cancelar.Name = "BBI_Cancelar"
        Me.BBI_Cancelar.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        '
        'Bar3
        '
        Me.Bar3.BarName = "Barra de estado"
        Me.Bar3.CanDockStyle = DevExpress.XtraBars.BarCanDockStyle.Bottom
        Me.Bar3.DockCol = 0
        Me.Bar3.DockRow = 0
        Me.Bar3.DockStyle = DevExpress.XtraBars.BarDockStyle.Bottom
        Me.Bar3.OptionsBar.AllowQuickCustomization = False
        Me.Bar3.OptionsBar.DrawDragBorder = False
        Me.Bar3.OptionsBar.UseWholeRow = True
        Me.Bar3.Text = "Barra de estado"
        '
        'barDockControlTop
        '
        Me.barDockControlTop.CausesValidation = False
        Me.barDockControlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.barDockControlTop.Location = New System.Drawing.Point(0, 0)
        Me.barDockControlTop.Manager = Me.BarManager1
        Me.barDockControlTop.Size = New System.Drawing.Size(1424, 45)
        '
        'barDockControlBottom
        '
        Me.barDockControlBottom.CausesValidation = False
        Me.barDockControlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.barDockControlBottom.Location = New System.Drawing.Point(0, 842)
        Me.barDockControlBottom.Manager = Me.BarManager1
        Me.barDockControlBottom.Size = New System.Drawing.Size(1424, 20)
        '
        'barDockControlLeft
        '
        Me.barDockControlLeft.CausesValidation = False
        Me.barDockControlLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.barDockControlLeft.Location = New System.Drawing.Point(0, 45)
        Me.barDockControlLeft.Manager = Me.BarManager1
        Me.barDockControlLeft.Size = New System.Drawing.Size(0, 797)
        '
        'barDockControlRight
        '
        Me.barDockControlRight.CausesValidation = False
        Me.barDockControlRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.barDockControlRight.Location = New System.Drawing.Point(1424, 45)
        Me.barDockControlRight.Manager = Me.BarManager1
        Me.barDockControlRight.Size = New System.Drawing.Size(0, 797)
        '
        'BarButtonItem1
        '
        Me.BarButtonItem1.Caption = "BarButtonItem1"
        Me.BarButtonItem1.Id = 3
        Me.BarButtonItem1.Name = "BarButtonItem1"
        '
        'BBI_MostrarFases
        '
        Me.BBI_MostrarFases.Caption = "Mostrar fases"
        Me.BBI_MostrarFases.Id = 5
        Me.BBI_MostrarFases.Name = "BBI_MostrarFases"
        '
        'BarButtonItem2
        '
        Me.BarButtonItem2.Caption = "BarButtonItem2"
        Me.BarButtonItem2.Id = 7
        Me.BarButtonItem2.Name = "BarButtonItem2"
        '
        'BarSubItem1
        '
        Me.BarSubItem1.Caption = "Imprimir"
        Me.BarSubItem1.Id = 8
        Me.BarSubItem1.Name = "BarSubItem1"
        '
        'PanelTop
        '
        Me.PanelTop.Controls.Add(Me.TFechaDeclaracionLote)
        Me.PanelTop.Controls.Add(Me.LabelControl5)
        Me.PanelTop.Controls.Add(Me.TFecha)
        Me.PanelTop.Controls.Add(Me.LLFecha)
        Me.PanelTop.Controls.Add(Me.TNombre)
        Me.PanelTop.Controls.Add(Me.LNombre)
        Me.PanelTop.Controls.Add(Me.TCodigo)
        Me.PanelTop.Controls.Add(Me.LCodigo)
        Me.PanelTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelTop.Location = New System.Drawing.Point(0, 45)
        Me.PanelTop.Name = "PanelTop"
        Me.PanelTop.Size = New System.Drawing.Size(1424, 43)
        Me.PanelTop.TabIndex = 4
        '
        'TFecha
        '
        Me.TFecha.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TFecha.Location = New System.Drawing.Point(1110, 12)
        Me.TFecha.MenuManager = Me.BarManager1
        Me.TFecha.Name = "TFecha"
        Me.TFecha.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.TFecha.Size = New System.Drawing.Size(101, 20)
        Me.TFecha.TabIndex = 14
        '
        'LLFecha
        '
        Me.LLFecha.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LLFecha.Location = New System.Drawing.Point(1075, 15)
        Me.LLFecha.Name = "LLFecha"
        Me.LLFecha.Size = New System.Drawing.Size(29, 13)
        Me.LLFecha.TabIndex = 4
        Me.LLFecha.Text = "Fecha"
        '
        'TNombre
        '
        Me.TNombre.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TNombre.Location = New System.Drawing.Point(225, 12)
        Me.TNombre.MenuManager = Me.BarManager1
        Me.TNombre.Name = "TNombre"
        Me.TNombre.Size = New System.Drawing.Size(844, 20)
        Me.TNombre.TabIndex = 3
        '
        'LNombre
        '
        Me.LNombre.Location = New System.Drawing.Point(183, 15)
        Me.LNombre.Name = "LNombre"
        Me.LNombre.Size = New System.Drawing.Size(37, 13)
        Me.LNombre.TabIndex = 2
        Me.LNombre.Text = "Nombre"
        '
        'TCodigo
        '
        Me.TCodigo.Location = New System.Drawing.Point(64, 12)
        Me.TCodigo.MenuManager = Me.BarManager1
        Me.TCodigo.Name = "TCodigo"
        Me.TCodigo.Size = New System.Drawing.Size(100, 20)
        Me.TCodigo.TabIndex = 1
        '
        'LCodigo
        '
        Me.LCodigo.Location = New System.Drawing.Point(22, 15)
        Me.LCodigo.Name = "LCodigo"
        Me.LCodigo.Size = New System.Drawing.Size(36, 13)
        Me.LCodigo.TabIndex = 0
        Me.LCodigo.Text = "Plantilla"
        '
        'PanelInf
        '
        Me.PanelInf.Controls.Add(Me.XtraTabControlDetalle)
        Me.PanelInf.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelInf.Location = New System.Drawing.Point(0, 0)
        Me.PanelInf.Name = "PanelInf"
        Me.PanelInf.Size = New System.Drawing.Size(1424, 371)
        Me.PanelInf.TabIndex = 9
        '
        'XtraTabControlDetalle
        '
        Me.XtraTabControlDetalle.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.XtraTabControlDetalle.Location = New System.Drawing.Point(12, 6)
        Me.XtraTabControlDetalle.Name = "XtraTabControlDetalle"
        Me.XtraTabControlDetalle.SelectedTabPage = Me.XtraTabPageDetalle
        Me.XtraTabControlDetalle.Size = New System.Drawing.Size(1409, 364)
        Me.XtraTabControlDetalle.TabIndex = 0
        Me.XtraTabControlDetalle.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.XtraTabPageDetalle, Me.XtraTabPagePedidos})
        '
        'XtraTabPageDetalle
        '
        Me.XtraTabPageDetalle.Controls.Add(Me.SplitContainerControl1)
        Me.XtraTabPageDetalle.Name = "XtraTabPageDetalle"
        Me.XtraTabPageDetalle.Size = New System.Drawing.Size(1407, 339)
        Me.XtraTabPageDetalle.Text = "DETALLE DE PRODUCTO"
        '
        'SplitContainerControl1
        '
        Me.SplitContainerControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainerControl1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainerControl1.Name = "SplitContainerControl1"
        '
        'SplitContainerControl1.Panel1
        '
        Me.SplitContainerControl1.Panel1.Controls.Add(Me.BFamilia)
        Me.SplitContainerControl1.Panel1.Controls.Add(Me.TFamilia)
        Me.SplitContainerControl1.Panel1.Controls.Add(Me.LLArtGen)
        Me.SplitContainerControl1.Panel1.Controls.Add(Me.LArtGen)
        Me.SplitContainerControl1.Panel1.Controls.Add(Me.LArtGenNombre)
        Me.SplitContainerControl1.Panel1.Controls.Add(Me.LLFamilia)
        Me.SplitContainerControl1.Panel1.Controls.Add(Me.LLCantidad)
        Me.SplitContainerControl1.Panel1.Controls.Add(Me.LUnidades)
        Me.SplitContainerControl1.Panel1.Controls.Add(Me.LPeso)
        Me.SplitContainerControl1.Panel1.Text = "Panel1"
        '
        'SplitContainerControl1.Panel2
        '
        Me.SplitContainerControl1.Panel2.Controls.Add(Me.BNuevo)
        Me.SplitContainerControl1.Panel2.Controls.Add(Me.LabelControl4)
        Me.SplitContainerControl1.Panel2.Controls.Add(Me.BGrabarDetalle)
        Me.SplitContainerControl1.Panel2.Controls.Add(Me.GridDetalle)
        Me.SplitContainerControl1.Panel2.Controls.Add(Me.LLinea)
        Me.SplitContainerControl1.Panel2.Text = "Panel2"
        Me.SplitContainerControl1.Size = New System.Drawing.Size(1407, 339)
        Me.SplitContainerControl1.SplitterPosition = 366
        Me.SplitContainerControl1.TabIndex = 19
        Me.SplitContainerControl1.Text = "SplitContainerControl1"
        '
        'BFamilia
        '
        Me.BFamilia.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BFamilia.Location = New System.Drawing.Point(178, 34)
        Me.BFamilia.Name = "BFamilia"
        Me.BFamilia.Size = New System.Drawing.Size(26, 20)
        Me.BFamilia.TabIndex = 20
        Me.BFamilia.Text = "..."
        '
        'TFamilia
        '
        Me.TFamilia.Enabled = False
        Me.TFamilia.Location = New System.Drawing.Point(114, 34)
        Me.TFamilia.MenuManager = Me.BarManager1
        Me.TFamilia.Name = "TFamilia"
        Me.TFamilia.Size = New System.Drawing.Size(61, 20)
        Me.TFamilia.TabIndex = 10
        '
        'LLArtGen
        '
        Me.LLArtGen.Location = New System.Drawing.Point(4, 8)
        Me.LLArtGen.Name = "LLArtGen"
        Me.LLArtGen.Size = New System.Drawing.Size(80, 13)
        Me.LLArtGen.TabIndex = 2
        Me.LLArtGen.Text = "Artículo genérico"
        '
        'LArtGen
        '
        Me.LArtGen.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.LArtGen.Appearance.Options.UseFont = True
        Me.LArtGen.Location = New System.Drawing.Point(100, 8)
        Me.LArtGen.Name = "LArtGen"
        Me.LArtGen.Size = New System.Drawing.Size(115, 13)
        Me.LArtGen.TabIndex = 3
        Me.LArtGen.Text = "CodArticuloGenerico"
        '
        'LArtGenNombre
        '
        Me.LArtGenNombre.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.LArtGenNombre.Appearance.Options.UseFont = True
        Me.LArtGenNombre.Location = New System.Drawing.Point(221, 8)
        Me.LArtGenNombre.Name = "LArtGenNombre"
        Me.LArtGenNombre.Size = New System.Drawing.Size(115, 13)
        Me.LArtGenNombre.TabIndex = 4
        Me.LArtGenNombre.Text = "CodArticuloGenerico"
        '
        'LLFamilia
        '
        Me.LLFamilia.Location = New System.Drawing.Point(51, 37)
        Me.LLFamilia.Name = "LLFamilia"
        Me.LLFamilia.Size = New System.Drawing.Size(32, 13)
        Me.LLFamilia.TabIndex = 5
        Me.LLFamilia.Text = "Familia"
        '
        'LLCantidad
        '
        Me.LLCantidad.Location = New System.Drawing.Point(25, 71)
        Me.LLCantidad.Name = "LLCantidad"
        Me.LLCantidad.Size = New System.Drawing.Size(68, 13)
        Me.LLCantidad.TabIndex = 7
        Me.LLCantidad.Text = "Cantidad total"
        '
        'LUnidades
        '
        Me.LUnidades.Appearance.Font = New System.Drawing.Font("Tahoma", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LUnidades.Appearance.Options.UseFont = True
        Me.LUnidades.Location = New System.Drawing.Point(121, 63)
        Me.LUnidades.Name = "LUnidades"
        Me.LUnidades.Size = New System.Drawing.Size(45, 29)
        Me.LUnidades.TabIndex = 8
        Me.LUnidades.Text = "000"
        '
        'LPeso
        '
        Me.LPeso.Appearance.Font = New System.Drawing.Font("Tahoma", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LPeso.Appearance.Options.UseFont = True
        Me.LPeso.Location = New System.Drawing.Point(217, 63)
        Me.LPeso.Name = "LPeso"
        Me.LPeso.Size = New System.Drawing.Size(119, 29)
        Me.LPeso.TabIndex = 9
        Me.LPeso.Text = "000,00 kg"
        '
        'BNuevo
        '
        Me.BNuevo.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BNuevo.Location = New System.Drawing.Point(304, 5)
        Me.BNuevo.Name = "BNuevo"
        Me.BNuevo.Size = New System.Drawing.Size(95, 28)
        Me.BNuevo.TabIndex = 19
        Me.BNuevo.Text = "Nuevo"
        '
        'LabelControl4
        '
        Me.LabelControl4.Location = New System.Drawing.Point(3, 12)
        Me.LabelControl4.Name = "LabelControl4"
        Me.LabelControl4.Size = New System.Drawing.Size(167, 13)
        Me.LabelControl4.TabIndex = 17
        Me.LabelControl4.Text = "ARTICULOS FINALES A PRODUCIR"
        '
        'BGrabarDetalle
        '
        Me.BGrabarDetalle.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BGrabarDetalle.Location = New System.Drawing.Point(483, 5)
        Me.BGrabarDetalle.Name = "BGrabarDetalle"
        Me.BGrabarDetalle.Size = New System.Drawing.Size(95, 28)
        Me.BGrabarDetalle.TabIndex = 18
        Me.BGrabarDetalle.Text = "(F3) Grabar"
        '
        'GridDetalle
        '
        Me.GridDetalle.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GridDetalle.Location = New System.Drawing.Point(3, 37)
        Me.GridDetalle.MainView = Me.GridView4
        Me.GridDetalle.MenuManager = Me.BarManager1
        Me.GridDetalle.Name = "GridDetalle"
        Me.GridDetalle.Size = New System.Drawing.Size(1029, 299)
        Me.GridDetalle.TabIndex = 16
        Me.GridDetalle.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridView4})
        '
        'GridView4
        '
        Me.GridView4.GridControl = Me.GridDetalle
        Me.GridView4.Name = "GridView4"
        Me.GridView4.OptionsBehavior.Editable = False
        Me.GridView4.OptionsCustomization.AllowSort = False
        Me.GridView4.OptionsView.ShowGroupPanel = False
        '
        'LLinea
        '
        Me.LLinea.Location = New System.Drawing.Point(239, 12)
        Me.LLinea.Name = "LLinea"
        Me.LLinea.Size = New System.Drawing.Size(30, 13)
        Me.LLinea.TabIndex = 17
        Me.LLinea.Text = "LLinea"
        '
        'XtraTabPagePedidos
        '
        Me.XtraTabPagePedidos.Controls.Add(Me.GridPedidos)
        Me.XtraTabPagePedidos.Controls.Add(Me.PanelBarraPed)
        Me.XtraTabPagePedidos.Controls.Add(Me.PanelFiltrosPed)
        Me.XtraTabPagePedidos.Name = "XtraTabPagePedidos"
        Me.XtraTabPagePedidos.Size = New System.Drawing.Size(1407, 328)
        Me.XtraTabPagePedidos.Text = "ASOCIAR PEDIDOS DE VENTA A LA PRODUCCIÓN"
        '
        'GridPedidos
        '
        Me.GridPedidos.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GridPedidos.Location = New System.Drawing.Point(237, 50)
        Me.GridPedidos.MainView = Me.GridView5
        Me.GridPedidos.MenuManager = Me.BarManager1
        Me.GridPedidos.Name = "GridPedidos"
        Me.GridPedidos.Size = New System.Drawing.Size(1162, 272)
        Me.GridPedidos.TabIndex = 17
        Me.GridPedidos.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridView5})
        '
        'GridView5
        '
        Me.GridView5.GridControl = Me.GridPedidos
        Me.GridView5.Name = "GridView5"
        Me.GridView5.OptionsBehavior.Editable = False
        Me.GridView5.OptionsCustomization.AllowSort = False
        Me.GridView5.OptionsView.ShowGroupPanel = False
        '
        'PanelBarraPed
        '
        Me.PanelBarraPed.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PanelBarraPed.Controls.Add(Me.BCalcularUnidades)
        Me.PanelBarraPed.Controls.Add(Me.ChPedVerSoloFilaActual)
        Me.PanelBarraPed.Controls.Add(Me.BRehacerListaPed)
        Me.PanelBarraPed.Controls.Add(Me.BAsignarPed)
        Me.PanelBarraPed.Location = New System.Drawing.Point(237, 3)
        Me.PanelBarraPed.Name = "PanelBarraPed"
        Me.PanelBarraPed.Size = New System.Drawing.Size(1162, 41)
        Me.PanelBarraPed.TabIndex = 1
        '
        'BCalcularUnidades
        '
        Me.BCalcularUnidades.Location = New System.Drawing.Point(341, 5)
        Me.BCalcularUnidades.Name = "BCalcularUnidades"
        Me.BCalcularUnidades.Size = New System.Drawing.Size(215, 31)
        Me.BCalcularUnidades.TabIndex = 4
        Me.BCalcularUnidades.Text = "Calcular unidades según peso medio"
        '
        'ChPedVerSoloFilaActual
        '
        Me.ChPedVerSoloFilaActual.EditValue = True
        Me.ChPedVerSoloFilaActual.Location = New System.Drawing.Point(77, 11)
        Me.ChPedVerSoloFilaActual.MenuManager = Me.BarManager1
        Me.ChPedVerSoloFilaActual.Name = "ChPedVerSoloFilaActual"
        Me.ChPedVerSoloFilaActual.Properties.Caption = "Ver sólo los artículos asociados a la línea actual"
        Me.ChPedVerSoloFilaActual.Size = New System.Drawing.Size(258, 20)
        Me.ChPedVerSoloFilaActual.TabIndex = 2
        '
        'BRehacerListaPed
        '
        Me.BRehacerListaPed.ImageOptions.Image = CType(resources.GetObject("BRehacerListaPed.ImageOptions.Image"), System.Drawing.Image)
        Me.BRehacerListaPed.ImageOptions.Location = DevExpress.XtraEditors.ImageLocation.MiddleCenter
        Me.BRehacerListaPed.Location = New System.Drawing.Point(5, 5)
        Me.BRehacerListaPed.Name = "BRehacerListaPed"
        Me.BRehacerListaPed.Size = New System.Drawing.Size(53, 31)
        Me.BRehacerListaPed.TabIndex = 3
        Me.BRehacerListaPed.ToolTip = "Crear una nueva fase"
        '
        'BAsignarPed
        '
        Me.BAsignarPed.Location = New System.Drawing.Point(587, 5)
        Me.BAsignarPed.Name = "BAsignarPed"
        Me.BAsignarPed.Size = New System.Drawing.Size(190, 31)
        Me.BAsignarPed.TabIndex = 0
        Me.BAsignarPed.Text = "Asociar a la orden de trabajo"
        '
        'PanelFiltrosPed
        '
        Me.PanelFiltrosPed.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.PanelFiltrosPed.Controls.Add(Me.GrPedArticulo)
        Me.PanelFiltrosPed.Controls.Add(Me.GrPedTercero)
        Me.PanelFiltrosPed.Controls.Add(Me.GrFechaEntrega)
        Me.PanelFiltrosPed.Location = New System.Drawing.Point(3, 3)
        Me.PanelFiltrosPed.Name = "PanelFiltrosPed"
        Me.PanelFiltrosPed.Size = New System.Drawing.Size(228, 319)
        Me.PanelFiltrosPed.TabIndex = 0
        '
        'GrPedArticulo
        '
        Me.GrPedArticulo.Controls.Add(Me.CoPedEstado)
        Me.GrPedArticulo.Controls.Add(Me.LPedEstado)
        Me.GrPedArticulo.Controls.Add(Me.TPedArticulo)
        Me.GrPedArticulo.Controls.Add(Me.LPedArticulo)
        Me.GrPedArticulo.Controls.Add(Me.TPedFamilia)
        Me.GrPedArticulo.Controls.Add(Me.LabelControl6)
        Me.GrPedArticulo.Location = New System.Drawing.Point(6, 215)
        Me.GrPedArticulo.Name = "GrPedArticulo"
        Me.GrPedArticulo.Size = New System.Drawing.Size(213, 99)
        Me.GrPedArticulo.TabIndex = 6
        Me.GrPedArticulo.Text = "Artículos"
        '
        'CoPedEstado
        '
        Me.CoPedEstado.Location = New System.Drawing.Point(88, 74)
        Me.CoPedEstado.MenuManager = Me.BarManager1
        Me.CoPedEstado.Name = "CoPedEstado"
        Me.CoPedEstado.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.CoPedEstado.Size = New System.Drawing.Size(113, 20)
        Me.CoPedEstado.TabIndex = 7
        '
        'LPedEstado
        '
        Me.LPedEstado.Location = New System.Drawing.Point(11, 79)
        Me.LPedEstado.Name = "LPedEstado"
        Me.LPedEstado.Size = New System.Drawing.Size(33, 13)
        Me.LPedEstado.TabIndex = 6
        Me.LPedEstado.Text = "Estado"
        '
        'TPedArticulo
        '
        Me.TPedArticulo.Location = New System.Drawing.Point(88, 50)
        Me.TPedArticulo.MenuManager = Me.BarManager1
        Me.TPedArticulo.Name = "TPedArticulo"
        Me.TPedArticulo.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.TPedArticulo.Size = New System.Drawing.Size(113, 20)
        Me.TPedArticulo.TabIndex = 5
        '
        'LPedArticulo
        '
        Me.LPedArticulo.Location = New System.Drawing.Point(11, 53)
        Me.LPedArticulo.Name = "LPedArticulo"
        Me.LPedArticulo.Size = New System.Drawing.Size(36, 13)
        Me.LPedArticulo.TabIndex = 4
        Me.LPedArticulo.Text = "Artículo"
        '
        'TPedFamilia
        '
        Me.TPedFamilia.Location = New System.Drawing.Point(88, 27)
        Me.TPedFamilia.MenuManager = Me.BarManager1
        Me.TPedFamilia.Name = "TPedFamilia"
        Me.TPedFamilia.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.TPedFamilia.Size = New System.Drawing.Size(113, 20)
        Me.TPedFamilia.TabIndex = 3
        '
        'LabelControl6
        '
        Me.LabelControl6.Location = New System.Drawing.Point(11, 30)
        Me.LabelControl6.Name = "LabelControl6"
        Me.LabelControl6.Size = New System.Drawing.Size(32, 13)
        Me.LabelControl6.TabIndex = 2
        Me.LabelControl6.Text = "Familia"
        '
        'GrPedTercero
        '
        Me.GrPedTercero.Controls.Add(Me.TPedCliente)
        Me.GrPedTercero.Controls.Add(Me.LPedCliente)
        Me.GrPedTercero.Controls.Add(Me.TPedTipoCliente)
        Me.GrPedTercero.Controls.Add(Me.LPedTipoCliente)
        Me.GrPedTercero.Location = New System.Drawing.Point(6, 124)
        Me.GrPedTercero.Name = "GrPedTercero"
        Me.GrPedTercero.Size = New System.Drawing.Size(213, 85)
        Me.GrPedTercero.TabIndex = 5
        Me.GrPedTercero.Text = "Clientes"
        '
        'TPedCliente
        '
        Me.TPedCliente.Location = New System.Drawing.Point(88, 56)
        Me.TPedCliente.MenuManager = Me.BarManager1
        Me.TPedCliente.Name = "TPedCliente"
        Me.TPedCliente.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.TPedCliente.Size = New System.Drawing.Size(113, 20)
        Me.TPedCliente.TabIndex = 5
        '
        'LPedCliente
        '
        Me.LPedCliente.Location = New System.Drawing.Point(11, 59)
        Me.LPedCliente.Name = "LPedCliente"
        Me.LPedCliente.Size = New System.Drawing.Size(33, 13)
        Me.LPedCliente.TabIndex = 4
        Me.LPedCliente.Text = "Cliente"
        '
        'TPedTipoCliente
        '
        Me.TPedTipoCliente.Location = New System.Drawing.Point(88, 33)
        Me.TPedTipoCliente.MenuManager = Me.BarManager1
        Me.TPedTipoCliente.Name = "TPedTipoCliente"
        Me.TPedTipoCliente.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.TPedTipoCliente.Size = New System.Drawing.Size(113, 20)
        Me.TPedTipoCliente.TabIndex = 3
        '
        'LPedTipoCliente
        '
        Me.LPedTipoCliente.Location = New System.Drawing.Point(11, 36)
        Me.LPedTipoCliente.Name = "LPedTipoCliente"
        Me.LPedTipoCliente.Size = New System.Drawing.Size(54, 13)
        Me.LPedTipoCliente.TabIndex = 2
        Me.LPedTipoCliente.Text = "Tipo cliente"
        '
        'GrFechaEntrega
        '
        Me.GrFechaEntrega.Controls.Add(Me.BFechaEntregaMas)
        Me.GrFechaEntrega.Controls.Add(Me.BFechaEntregaMenos)
        Me.GrFechaEntrega.Controls.Add(Me.BFechaEntregaHoy)
        Me.GrFechaEntrega.Controls.Add(Me.TFechaEntregaHasta)
        Me.GrFechaEntrega.Controls.Add(Me.LFechaEntregaHasta)
        Me.GrFechaEntrega.Controls.Add(Me.TFechaEntregaDesde)
        Me.GrFechaEntrega.Controls.Add(Me.LFechaEntregaDesde)
        Me.GrFechaEntrega.Location = New System.Drawing.Point(6, 5)
        Me.GrFechaEntrega.Name = "GrFechaEntrega"
        Me.GrFechaEntrega.Size = New System.Drawing.Size(213, 113)
        Me.GrFechaEntrega.TabIndex = 4
        Me.GrFechaEntrega.Text = "Fecha de entrega"
        '
        'BFechaEntregaMas
        '
        Me.BFechaEntregaMas.Location = New System.Drawing.Point(88, 82)
        Me.BFechaEntregaMas.Name = "BFechaEntregaMas"
        Me.BFechaEntregaMas.Size = New System.Drawing.Size(38, 22)
        Me.BFechaEntregaMas.TabIndex = 6
        Me.BFechaEntregaMas.Text = "+1"
        Me.BFechaEntregaMas.Visible = False
        '
        'BFechaEntregaMenos
        '
        Me.BFechaEntregaMenos.Location = New System.Drawing.Point(131, 82)
        Me.BFechaEntregaMenos.Name = "BFechaEntregaMenos"
        Me.BFechaEntregaMenos.Size = New System.Drawing.Size(38, 22)
        Me.BFechaEntregaMenos.TabIndex = 5
        Me.BFechaEntregaMenos.Text = "-1"
        Me.BFechaEntregaMenos.Visible = False
        '
        'BFechaEntregaHoy
        '
        Me.BFechaEntregaHoy.Location = New System.Drawing.Point(30, 82)
        Me.BFechaEntregaHoy.Name = "BFechaEntregaHoy"
        Me.BFechaEntregaHoy.Size = New System.Drawing.Size(53, 22)
        Me.BFechaEntregaHoy.TabIndex = 4
        Me.BFechaEntregaHoy.Text = "Hoy"
        '
        'TFechaEntregaHasta
        '
        Me.TFechaEntregaHasta.Location = New System.Drawing.Point(56, 56)
        Me.TFechaEntregaHasta.MenuManager = Me.BarManager1
        Me.TFechaEntregaHasta.Name = "TFechaEntregaHasta"
        Me.TFechaEntregaHasta.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.TFechaEntregaHasta.Size = New System.Drawing.Size(113, 20)
        Me.TFechaEntregaHasta.TabIndex = 3
        '
        'LFechaEntregaHasta
        '
        Me.LFechaEntregaHasta.Location = New System.Drawing.Point(11, 59)
        Me.LFechaEntregaHasta.Name = "LFechaEntregaHasta"
        Me.LFechaEntregaHasta.Size = New System.Drawing.Size(28, 13)
        Me.LFechaEntregaHasta.TabIndex = 2
        Me.LFechaEntregaHasta.Text = "Hasta"
        '
        'TFechaEntregaDesde
        '
        Me.TFechaEntregaDesde.Location = New System.Drawing.Point(56, 30)
        Me.TFechaEntregaDesde.MenuManager = Me.BarManager1
        Me.TFechaEntregaDesde.Name = "TFechaEntregaDesde"
        Me.TFechaEntregaDesde.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.TFechaEntregaDesde.Size = New System.Drawing.Size(113, 20)
        Me.TFechaEntregaDesde.TabIndex = 1
        '
        'LFechaEntregaDesde
        '
        Me.LFechaEntregaDesde.Location = New System.Drawing.Point(11, 33)
        Me.LFechaEntregaDesde.Name = "LFechaEntregaDesde"
        Me.LFechaEntregaDesde.Size = New System.Drawing.Size(30, 13)
        Me.LFechaEntregaDesde.TabIndex = 0
        Me.LFechaEntregaDesde.Text = "Desde"
        '
        'SplitC1
        '
        Me.SplitC1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitC1.Location = New System.Drawing.Point(0, 0)
        Me.SplitC1.Name = "SplitC1"
        '
        'SplitC1.Panel1
        '
        Me.SplitC1.Panel1.Controls.Add(Me.GridFases)
        Me.SplitC1.Panel1.Controls.Add(Me.PanelFases)
        Me.SplitC1.Panel1.Padding = New System.Windows.Forms.Padding(3)
        Me.SplitC1.Panel1.Text = "Panel1"
        '
        'SplitC1.Panel2
        '
        Me.SplitC1.Panel2.Controls.Add(Me.SplitCElementos)
        Me.SplitC1.Panel2.Text = "Panel2"
        Me.SplitC1.Size = New System.Drawing.Size(1424, 373)
        Me.SplitC1.SplitterPosition = 230
        Me.SplitC1.TabIndex = 10
        Me.SplitC1.Text = "SplitContainerControl1"
        '
        'GridFases
        '
        Me.GridFases.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridFases.Location = New System.Drawing.Point(3, 64)
        Me.GridFases.MainView = Me.GridView3
        Me.GridFases.MenuManager = Me.BarManager1
        Me.GridFases.Name = "GridFases"
        Me.GridFases.Size = New System.Drawing.Size(224, 306)
        Me.GridFases.TabIndex = 3
        Me.GridFases.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridView3})
        '
        'GridView3
        '
        Me.GridView3.GridControl = Me.GridFases
        Me.GridView3.Name = "GridView3"
        Me.GridView3.OptionsBehavior.Editable = False
        Me.GridView3.OptionsCustomization.AllowSort = False
        Me.GridView3.OptionsView.ShowGroupPanel = False
        '
        'PanelFases
        '
        Me.PanelFases.Controls.Add(Me.BFasesBajar)
        Me.PanelFases.Controls.Add(Me.BFasesSubir)
        Me.PanelFases.Controls.Add(Me.BFasesBorrar)
        Me.PanelFases.Controls.Add(Me.BFasesEditar)
        Me.PanelFases.Controls.Add(Me.BFasesNuevo)
        Me.PanelFases.Controls.Add(Me.LabelControl1)
        Me.PanelFases.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelFases.Location = New System.Drawing.Point(3, 3)
        Me.PanelFases.Name = "PanelFases"
        Me.PanelFases.Size = New System.Drawing.Size(224, 61)
        Me.PanelFases.TabIndex = 0
        '
        'BFasesBajar
        '
        Me.BFasesBajar.ImageOptions.Image = My.Resources.Resources.movedown_16x16
        Me.BFasesBajar.ImageOptions.Location = DevExpress.XtraEditors.ImageLocation.MiddleCenter
        Me.BFasesBajar.Location = New System.Drawing.Point(178, 24)
        Me.BFasesBajar.Name = "BFasesBajar"
        Me.BFasesBajar.Size = New System.Drawing.Size(34, 31)
        Me.BFasesBajar.TabIndex = 6
        Me.BFasesBajar.ToolTip = "Cambiar orden"
        '
        'BFasesSubir
        '
        Me.BFasesSubir.ImageOptions.Image = My.Resources.Resources.moveup_16x16
        Me.BFasesSubir.ImageOptions.Location = DevExpress.XtraEditors.ImageLocation.MiddleCenter
        Me.BFasesSubir.Location = New System.Drawing.Point(138, 24)
        Me.BFasesSubir.Name = "BFasesSubir"
        Me.BFasesSubir.Size = New System.Drawing.Size(34, 31)
        Me.BFasesSubir.TabIndex = 5
        Me.BFasesSubir.ToolTip = "Cambiar orden"
        '
        'BFasesBorrar
        '
        Me.BFasesBorrar.ImageOptions.Image = My.Resources.Resources.delete_16x16
        Me.BFasesBorrar.ImageOptions.Location = DevExpress.XtraEditors.ImageLocation.MiddleCenter
        Me.BFasesBorrar.Location = New System.Drawing.Point(89, 24)
        Me.BFasesBorrar.Name = "BFasesBorrar"
        Me.BFasesBorrar.Size = New System.Drawing.Size(34, 31)
        Me.BFasesBorrar.TabIndex = 4
        Me.BFasesBorrar.ToolTip = "Borrar la fase seleccionada"
        '
        'BFasesEditar
        '
        Me.BFasesEditar.ImageOptions.Image = My.Resources.Resources.open_16x16
        Me.BFasesEditar.ImageOptions.Location = DevExpress.XtraEditors.ImageLocation.MiddleCenter
        Me.BFasesEditar.Location = New System.Drawing.Point(49, 24)
        Me.BFasesEditar.Name = "BFasesEditar"
        Me.BFasesEditar.Size = New System.Drawing.Size(34, 31)
        Me.BFasesEditar.TabIndex = 3
        Me.BFasesEditar.ToolTip = "Editar la fase seleccionada"
        '
        'BFasesNuevo
        '
        Me.BFasesNuevo.ImageOptions.Image = My.Resources.Resources.add_16x16
        Me.BFasesNuevo.ImageOptions.Location = DevExpress.XtraEditors.ImageLocation.MiddleCenter
        Me.BFasesNuevo.Location = New System.Drawing.Point(9, 25)
        Me.BFasesNuevo.Name = "BFasesNuevo"
        Me.BFasesNuevo.Size = New System.Drawing.Size(34, 31)
        Me.BFasesNuevo.TabIndex = 2
        Me.BFasesNuevo.ToolTip = "Crear una nueva fase"
        '
        'LabelControl1
        '
        Me.LabelControl1.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.LabelControl1.Appearance.Options.UseFont = True
        Me.LabelControl1.Location = New System.Drawing.Point(9, 6)
        Me.LabelControl1.Name = "LabelControl1"
        Me.LabelControl1.Size = New System.Drawing.Size(34, 13)
        Me.LabelControl1.TabIndex = 1
        Me.LabelControl1.Text = "FASES"
        '
        'SplitCElementos
        '
        Me.SplitCElementos.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitCElementos.Location = New System.Drawing.Point(0, 0)
        Me.SplitCElementos.Name = "SplitCElementos"
        '
        'SplitCElementos.Panel1
        '
        Me.SplitCElementos.Panel1.Controls.Add(Me.GridMp)
        Me.SplitCElementos.Panel1.Controls.Add(Me.PanelControl1)
        Me.SplitCElementos.Panel1.Padding = New System.Windows.Forms.Padding(3)
        Me.SplitCElementos.Panel1.Text = "Panel1"
        '
        'SplitCElementos.Panel2
        '
        Me.SplitCElementos.Panel2.Controls.Add(Me.GridPt)
        Me.SplitCElementos.Panel2.Controls.Add(Me.PanelControl2)
        Me.SplitCElementos.Panel2.Padding = New System.Windows.Forms.Padding(3)
        Me.SplitCElementos.Panel2.Text = "Panel2"
        Me.SplitCElementos.Size = New System.Drawing.Size(1184, 373)
        Me.SplitCElementos.SplitterPosition = 324
        Me.SplitCElementos.TabIndex = 0
        Me.SplitCElementos.Text = "SplitContainerControl1"
        '
        'GridMp
        '
        Me.GridMp.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridMp.Location = New System.Drawing.Point(3, 64)
        Me.GridMp.MainView = Me.GridView1
        Me.GridMp.MenuManager = Me.BarManager1
        Me.GridMp.Name = "GridMp"
        Me.GridMp.Size = New System.Drawing.Size(318, 306)
        Me.GridMp.TabIndex = 2
        Me.GridMp.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridView1})
        '
        'GridView1
        '
        Me.GridView1.GridControl = Me.GridMp
        Me.GridView1.Name = "GridView1"
        Me.GridView1.OptionsBehavior.Editable = False
        Me.GridView1.OptionsCustomization.AllowSort = False
        Me.GridView1.OptionsView.ShowGroupPanel = False
        '
        'PanelControl1
        '
        Me.PanelControl1.Controls.Add(Me.BUnidadesMP)
        Me.PanelControl1.Controls.Add(Me.BCanalesMP)
        Me.PanelControl1.Controls.Add(Me.BMpBajar)
        Me.PanelControl1.Controls.Add(Me.BMpSubir)
        Me.PanelControl1.Controls.Add(Me.BMpBorrar)
        Me.PanelControl1.Controls.Add(Me.BMpEditar)
        Me.PanelControl1.Controls.Add(Me.BMpNuevo)
        Me.PanelControl1.Controls.Add(Me.LabelControl2)
        Me.PanelControl1.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelControl1.Location = New System.Drawing.Point(3, 3)
        Me.PanelControl1.Name = "PanelControl1"
        Me.PanelControl1.Size = New System.Drawing.Size(318, 61)
        Me.PanelControl1.TabIndex = 1
        '
        'BUnidadesMP
        '
        Me.BUnidadesMP.ImageOptions.Location = DevExpress.XtraEditors.ImageLocation.MiddleCenter
        Me.BUnidadesMP.Location = New System.Drawing.Point(89, 24)
        Me.BUnidadesMP.Name = "BUnidadesMP"
        Me.BUnidadesMP.Size = New System.Drawing.Size(34, 31)
        Me.BUnidadesMP.TabIndex = 8
        Me.BUnidadesMP.Text = "Uds"
        Me.BUnidadesMP.ToolTip = "Unidades"
        '
        'BCanalesMP
        '
        Me.BCanalesMP.ImageOptions.Image = CType(resources.GetObject("BCanalesMP.ImageOptions.Image"), System.Drawing.Image)
        Me.BCanalesMP.ImageOptions.Location = DevExpress.XtraEditors.ImageLocation.MiddleCenter
        Me.BCanalesMP.Location = New System.Drawing.Point(263, 24)
        Me.BCanalesMP.Name = "BCanalesMP"
        Me.BCanalesMP.Size = New System.Drawing.Size(34, 31)
        Me.BCanalesMP.TabIndex = 7
        Me.BCanalesMP.ToolTip = "Canales"
        '
        'BMpBajar
        '
        Me.BMpBajar.ImageOptions.Image = My.Resources.Resources.movedown_16x16
        Me.BMpBajar.ImageOptions.Location = DevExpress.XtraEditors.ImageLocation.MiddleCenter
        Me.BMpBajar.Location = New System.Drawing.Point(217, 24)
        Me.BMpBajar.Name = "BMpBajar"
        Me.BMpBajar.Size = New System.Drawing.Size(34, 31)
        Me.BMpBajar.TabIndex = 6
        Me.BMpBajar.ToolTip = "Cambiar orden"
        '
        'BMpSubir
        '
        Me.BMpSubir.ImageOptions.Image = My.Resources.Resources.moveup_16x16
        Me.BMpSubir.ImageOptions.Location = DevExpress.XtraEditors.ImageLocation.MiddleCenter
        Me.BMpSubir.Location = New System.Drawing.Point(177, 24)
        Me.BMpSubir.Name = "BMpSubir"
        Me.BMpSubir.Size = New System.Drawing.Size(34, 31)
        Me.BMpSubir.TabIndex = 5
        Me.BMpSubir.ToolTip = "Cambiar orden"
        '
        'BMpBorrar
        '
        Me.BMpBorrar.ImageOptions.Image = My.Resources.Resources.delete_16x16
        Me.BMpBorrar.ImageOptions.Location = DevExpress.XtraEditors.ImageLocation.MiddleCenter
        Me.BMpBorrar.Location = New System.Drawing.Point(129, 24)
        Me.BMpBorrar.Name = "BMpBorrar"
        Me.BMpBorrar.Size = New System.Drawing.Size(34, 31)
        Me.BMpBorrar.TabIndex = 4
        Me.BMpBorrar.ToolTip = "Borrar la materia prima seleccionada"
        '
        'BMpEditar
        '
        Me.BMpEditar.ImageOptions.Image = My.Resources.Resources.open_16x16
        Me.BMpEditar.ImageOptions.Location = DevExpress.XtraEditors.ImageLocation.MiddleCenter
        Me.BMpEditar.Location = New System.Drawing.Point(49, 24)
        Me.BMpEditar.Name = "BMpEditar"
        Me.BMpEditar.Size = New System.Drawing.Size(34, 31)
        Me.BMpEditar.TabIndex = 3
        Me.BMpEditar.ToolTip = "Editar la materia prima seleccionada"
        '
        'BMpNuevo
        '
        Me.BMpNuevo.ImageOptions.Image = My.Resources.Resources.add_16x16
        Me.BMpNuevo.ImageOptions.Location = DevExpress.XtraEditors.ImageLocation.MiddleCenter
        Me.BMpNuevo.Location = New System.Drawing.Point(9, 25)
        Me.BMpNuevo.Name = "BMpNuevo"
        Me.BMpNuevo.Size = New System.Drawing.Size(34, 31)
        Me.BMpNuevo.TabIndex = 2
        Me.BMpNuevo.ToolTip = "Crear una nueva materia prima"
        '
        'LabelControl2
        '
        Me.LabelControl2.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.LabelControl2.Appearance.Options.UseFont = True
        Me.LabelControl2.Location = New System.Drawing.Point(9, 6)
        Me.LabelControl2.Name = "LabelControl2"
        Me.LabelControl2.Size = New System.Drawing.Size(94, 13)
        Me.LabelControl2.TabIndex = 1
        Me.LabelControl2.Text = "MATERIA PRIMA"
        '
        'GridPt
        '
        Me.GridPt.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridPt.Location = New System.Drawing.Point(3, 64)
        Me.GridPt.MainView = Me.GridView2
        Me.GridPt.MenuManager = Me.BarManager1
        Me.GridPt.Name = "GridPt"
        Me.GridPt.Size = New System.Drawing.Size(844, 306)
        Me.GridPt.TabIndex = 3
        Me.GridPt.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridView2})
        '
        'GridView2
        '
        Me.GridView2.GridControl = Me.GridPt
        Me.GridView2.Name = "GridView2"
        Me.GridView2.OptionsBehavior.Editable = False
        Me.GridView2.OptionsCustomization.AllowSort = False
        Me.GridView2.OptionsView.ShowGroupPanel = False
        '
        'PanelControl2
        '
        Me.PanelControl2.Controls.Add(Me.BUnidadesPT)
        Me.PanelControl2.Controls.Add(Me.ChArtGenMP)
        Me.PanelControl2.Controls.Add(Me.ChMostrarLineasCero)
        Me.PanelControl2.Controls.Add(Me.BPtCambiar)
        Me.PanelControl2.Controls.Add(Me.ChMostrarDetalle)
        Me.PanelControl2.Controls.Add(Me.BPtBajar)
        Me.PanelControl2.Controls.Add(Me.BPtSubir)
        Me.PanelControl2.Controls.Add(Me.BPtBorrar)
        Me.PanelControl2.Controls.Add(Me.BPtEditar)
        Me.PanelControl2.Controls.Add(Me.BPtNuevo)
        Me.PanelControl2.Controls.Add(Me.LabelControl3)
        Me.PanelControl2.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelControl2.Location = New System.Drawing.Point(3, 3)
        Me.PanelControl2.Name = "PanelControl2"
        Me.PanelControl2.Size = New System.Drawing.Size(844, 61)
        Me.PanelControl2.TabIndex = 2
        '
        'BUnidadesPT
        '
        Me.BUnidadesPT.Enabled = False
        Me.BUnidadesPT.ImageOptions.Location = DevExpress.XtraEditors.ImageLocation.MiddleCenter
        Me.BUnidadesPT.Location = New System.Drawing.Point(89, 24)
        Me.BUnidadesPT.Name = "BUnidadesPT"
        Me.BUnidadesPT.Size = New System.Drawing.Size(34, 31)
        Me.BUnidadesPT.TabIndex = 11
        Me.BUnidadesPT.Text = "Uds"
        Me.BUnidadesPT.ToolTip = "Unidades"
        '
        'ChArtGenMP
        '
        Me.ChArtGenMP.Location = New System.Drawing.Point(607, 30)
        Me.ChArtGenMP.MenuManager = Me.BarManager1
        Me.ChArtGenMP.Name = "ChArtGenMP"
        Me.ChArtGenMP.Properties.Caption = "Ver sólo según mat.prima seleccionada"
        Me.ChArtGenMP.Size = New System.Drawing.Size(218, 20)
        Me.ChArtGenMP.TabIndex = 10
        '
        'ChMostrarLineasCero
        '
        Me.ChMostrarLineasCero.Location = New System.Drawing.Point(437, 31)
        Me.ChMostrarLineasCero.MenuManager = Me.BarManager1
        Me.ChMostrarLineasCero.Name = "ChMostrarLineasCero"
        Me.ChMostrarLineasCero.Properties.Caption = "Mostrar líneas sin unidades"
        Me.ChMostrarLineasCero.Size = New System.Drawing.Size(164, 20)
        Me.ChMostrarLineasCero.TabIndex = 9
        '
        'BPtCambiar
        '
        Me.BPtCambiar.ImageOptions.Location = DevExpress.XtraEditors.ImageLocation.MiddleCenter
        Me.BPtCambiar.Location = New System.Drawing.Point(129, 24)
        Me.BPtCambiar.Name = "BPtCambiar"
        Me.BPtCambiar.Size = New System.Drawing.Size(64, 31)
        Me.BPtCambiar.TabIndex = 8
        Me.BPtCambiar.Text = "Cambiar"
        Me.BPtCambiar.ToolTip = "Cambiar selección"
        '
        'ChMostrarDetalle
        '
        Me.ChMostrarDetalle.Location = New System.Drawing.Point(326, 31)
        Me.ChMostrarDetalle.MenuManager = Me.BarManager1
        Me.ChMostrarDetalle.Name = "ChMostrarDetalle"
        Me.ChMostrarDetalle.Properties.Caption = "Mostrar detalle"
        Me.ChMostrarDetalle.Size = New System.Drawing.Size(121, 20)
        Me.ChMostrarDetalle.TabIndex = 7
        '
        'BPtBajar
        '
        Me.BPtBajar.ImageOptions.Image = My.Resources.Resources.movedown_16x16
        Me.BPtBajar.ImageOptions.Location = DevExpress.XtraEditors.ImageLocation.MiddleCenter
        Me.BPtBajar.Location = New System.Drawing.Point(288, 24)
        Me.BPtBajar.Name = "BPtBajar"
        Me.BPtBajar.Size = New System.Drawing.Size(34, 31)
        Me.BPtBajar.TabIndex = 6
        Me.BPtBajar.ToolTip = "Cambiar orden"
        '
        'BPtSubir
        '
        Me.BPtSubir.ImageOptions.Image = My.Resources.Resources.moveup_16x16
        Me.BPtSubir.ImageOptions.Location = DevExpress.XtraEditors.ImageLocation.MiddleCenter
        Me.BPtSubir.Location = New System.Drawing.Point(248, 24)
        Me.BPtSubir.Name = "BPtSubir"
        Me.BPtSubir.Size = New System.Drawing.Size(34, 31)
        Me.BPtSubir.TabIndex = 5
        Me.BPtSubir.ToolTip = "Cambiar orden"
        '
        'BPtBorrar
        '
        Me.BPtBorrar.ImageOptions.Image = My.Resources.Resources.delete_16x16
        Me.BPtBorrar.ImageOptions.Location = DevExpress.XtraEditors.ImageLocation.MiddleCenter
        Me.BPtBorrar.Location = New System.Drawing.Point(199, 24)
        Me.BPtBorrar.Name = "BPtBorrar"
        Me.BPtBorrar.Size = New System.Drawing.Size(34, 31)
        Me.BPtBorrar.TabIndex = 4
        Me.BPtBorrar.ToolTip = "Borrar el producto seleccionado"
        '
        'BPtEditar
        '
        Me.BPtEditar.ImageOptions.Image = My.Resources.Resources.open_16x16
        Me.BPtEditar.ImageOptions.Location = DevExpress.XtraEditors.ImageLocation.MiddleCenter
        Me.BPtEditar.Location = New System.Drawing.Point(49, 24)
        Me.BPtEditar.Name = "BPtEditar"
        Me.BPtEditar.Size = New System.Drawing.Size(34, 31)
        Me.BPtEditar.TabIndex = 3
        Me.BPtEditar.ToolTip = "Editar el producto seleccionado"
        '
        'BPtNuevo
        '
        Me.BPtNuevo.ImageOptions.Image = My.Resources.Resources.add_16x16
        Me.BPtNuevo.ImageOptions.Location = DevExpress.XtraEditors.ImageLocation.MiddleCenter
        Me.BPtNuevo.Location = New System.Drawing.Point(9, 25)
        Me.BPtNuevo.Name = "BPtNuevo"
        Me.BPtNuevo.Size = New System.Drawing.Size(34, 31)
        Me.BPtNuevo.TabIndex = 2
        Me.BPtNuevo.ToolTip = "Crear un nuevo producto"
        '
        'LabelControl3
        '
        Me.LabelControl3.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.LabelControl3.Appearance.Options.UseFont = True
        Me.LabelControl3.Location = New System.Drawing.Point(9, 6)
        Me.LabelControl3.Name = "LabelControl3"
        Me.LabelControl3.Size = New System.Drawing.Size(61, 13)
        Me.LabelControl3.TabIndex = 1
        Me.LabelControl3.Text = "PRODUCTO"
        '
        'SplitDetalle
        '
        Me.SplitDetalle.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitDetalle.Horizontal = False
        Me.SplitDetalle.Location = New System.Drawing.Point(0, 88)
        Me.SplitDetalle.Name = "SplitDetalle"
        '
        'SplitDetalle.Panel1
        '
        Me.SplitDetalle.Panel1.Controls.Add(Me.SplitC1)
        Me.SplitDetalle.Panel1.Text = "Panel1"
        '
        'SplitDetalle.Panel2
        '
        Me.SplitDetalle.Panel2.Controls.Add(Me.PanelInf)
        Me.SplitDetalle.Panel2.Text = "Panel2"
        Me.SplitDetalle.Size = New System.Drawing.Size(1424, 754)
        Me.SplitDetalle.SplitterPosition = 373
        Me.SplitDetalle.TabIndex = 15
        Me.SplitDetalle.Text = "SplitContainerControl1"
        '
        'TFechaDeclaracionLote
        '
        Me.TFechaDeclaracionLote.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TFechaDeclaracionLote.Location = New System.Drawing.Point(1266, 12)
        Me.TFechaDeclaracionLote.MenuManager = Me.BarManager1
        Me.TFechaDeclaracionLote.Name = "TFechaDeclaracionLote"
        Me.TFechaDeclaracionLote.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.TFechaDeclaracionLote.Properties.ReadOnly = True
        Me.TFechaDeclaracionLote.Size = New System.Drawing.Size(146, 20)
        Me.TFechaDeclaracionLote.TabIndex = 16
        '
        'LabelControl5
        '
        Me.LabelControl5.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelControl5.Location = New System.Drawing.Point(1217, 15)
        Me.LabelControl5.Name = "LabelControl5"
        Me.LabelControl5.Size = New System.Drawing.Size(45, 13)
        Me.LabelControl5.TabIndex = 15
        Me.LabelControl5.Text = "Decl. lote"
        '
        'FormPlantilla
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1424, 862)
        Me.Controls.Add(Me.SplitDetalle)
        Me.Controls.Add(Me.PanelTop)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.KeyPreview = True
        Me.MinimizeBox = False
        Me.Name = "FormPlantilla"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Definición de plantilla"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PanelTop, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelTop.ResumeLayout(False)
        Me.PanelTop.PerformLayout()
        CType(Me.TFecha.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TNombre.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TCodigo.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PanelInf, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelInf.ResumeLayout(False)
        CType(Me.XtraTabControlDetalle, System.ComponentModel.ISupportInitialize).EndInit()
        Me.XtraTabControlDetalle.ResumeLayout(False)
        Me.XtraTabPageDetalle.ResumeLayout(False)
        CType(Me.SplitContainerControl1.Panel1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainerControl1.Panel1.ResumeLayout(False)
        Me.SplitContainerControl1.Panel1.PerformLayout()
        CType(Me.SplitContainerControl1.Panel2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainerControl1.Panel2.ResumeLayout(False)
        Me.SplitContainerControl1.Panel2.PerformLayout()
        CType(Me.SplitContainerControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainerControl1.ResumeLayout(False)
        CType(Me.TFamilia.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridDetalle, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.XtraTabPagePedidos.ResumeLayout(False)
        CType(Me.GridPedidos, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PanelBarraPed, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelBarraPed.ResumeLayout(False)
        CType(Me.ChPedVerSoloFilaActual.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PanelFiltrosPed, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelFiltrosPed.ResumeLayout(False)
        CType(Me.GrPedArticulo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GrPedArticulo.ResumeLayout(False)
        Me.GrPedArticulo.PerformLayout()
        CType(Me.CoPedEstado.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TPedArticulo.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TPedFamilia.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GrPedTercero, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GrPedTercero.ResumeLayout(False)
        Me.GrPedTercero.PerformLayout()
        CType(Me.TPedCliente.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TPedTipoCliente.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GrFechaEntrega, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GrFechaEntrega.ResumeLayout(False)
        Me.GrFechaEntrega.PerformLayout()
        CType(Me.TFechaEntregaHasta.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TFechaEntregaDesde.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SplitC1.Panel1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitC1.Panel1.ResumeLayout(False)
        CType(Me.SplitC1.Panel2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitC1.Panel2.ResumeLayout(False)
        CType(Me.SplitC1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitC1.ResumeLayout(False)
        CType(Me.GridFases, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PanelFases, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelFases.ResumeLayout(False)
        Me.PanelFases.PerformLayout()
        CType(Me.SplitCElementos.Panel1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitCElementos.Panel1.ResumeLayout(False)
        CType(Me.SplitCElementos.Panel2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitCElementos.Panel2.ResumeLayout(False)
        CType(Me.SplitCElementos, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitCElementos.ResumeLayout(False)
        CType(Me.GridMp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PanelControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelControl1.ResumeLayout(False)
        Me.PanelControl1.PerformLayout()
        CType(Me.GridPt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PanelControl2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelControl2.ResumeLayout(False)
        Me.PanelControl2.PerformLayout()
        CType(Me.ChArtGenMP.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ChMostrarLineasCero.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ChMostrarDetalle.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SplitDetalle.Panel1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitDetalle.Panel1.ResumeLayout(False)
        CType(Me.SplitDetalle.Panel2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitDetalle.Panel2.ResumeLayout(False)
        CType(Me.SplitDetalle, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitDetalle.ResumeLayout(False)
        CType(Me.TFechaDeclaracionLote.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class

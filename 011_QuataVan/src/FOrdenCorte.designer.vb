Partial Class FOrdenCorte
    Inherits DevExpress.XtraEditors.XtraForm

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FOrdenCorte))
        Me.BsiOpciones = New DevExpress.XtraBars.BarSubItem()
        Me.BarManager1 = New DevExpress.XtraBars.BarManager(Me.components)
        Me.Bar1 = New DevExpress.XtraBars.Bar()
        Me.Bar2 = New DevExpress.XtraBars.Bar()
        Me.BBI_RehacerLista = New DevExpress.XtraBars.BarButtonItem()
        Me.BarSubItem1 = New DevExpress.XtraBars.BarSubItem()
        Me.ChMostrarFases = New DevExpress.XtraBars.BarCheckItem()
        Me.BBI_AplicarOrdenacion = New DevExpress.XtraBars.BarButtonItem()
        Me.BBI_GenerarOT = New DevExpress.XtraBars.BarButtonItem()
        Me.BBI_Imprimir = New DevExpress.XtraBars.BarButtonItem()
        Me.BBI_VistaPrevia = New DevExpress.XtraBars.BarButtonItem()
        Me.BBI_Grabar = New DevExpress.XtraBars.BarButtonItem()
        Me.BBI_Aceptar = New DevExpress.XtraBars.BarButtonItem()
        Me.BBI_Cancelar = New DevExpress.XtraBars.BarButtonItem()
        Me.Bar3 = New DevExpress.XtraBars.Bar()
        Me.LLista = New DevExpress.XtraBars.BarStaticItem()
        Me.CoListaOP = New DevExpress.XtraBars.BarEditItem()
        Me.RepositoryItemComboBox1 = New DevExpress.XtraEditors.Repository.RepositoryItemComboBox()
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        Me.BarButtonItem1 = New DevExpress.XtraBars.BarButtonItem()
        Me.BBI_MostrarFases = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem2 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarSubItem2 = New DevExpress.XtraBars.BarSubItem()
        Me.XtraTabControl1 = New DevExpress.XtraTab.XtraTabControl()
        Me.XtraTabPageRefeAProducir = New DevExpress.XtraTab.XtraTabPage()
        Me.GridLineas = New DevExpress.XtraGrid.GridControl()
        Me.GridView1 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.PanelRefTop = New DevExpress.XtraEditors.PanelControl()
        Me.BDetalleAsignarRecursos = New DevExpress.XtraEditors.SimpleButton()
        Me.BAsignarLineaProd = New DevExpress.XtraEditors.SimpleButton()
        Me.BBajarLinea = New DevExpress.XtraEditors.SimpleButton()
        Me.BSubirLinea = New DevExpress.XtraEditors.SimpleButton()
        Me.BBorrarLinea = New DevExpress.XtraEditors.SimpleButton()
        Me.BEditarLinea = New DevExpress.XtraEditors.SimpleButton()
        Me.BNuevaLinea = New DevExpress.XtraEditors.SimpleButton()
        Me.BNuevoDesdePedido = New DevExpress.XtraEditors.SimpleButton()
        Me.XtraTabPageResumen = New DevExpress.XtraTab.XtraTabPage()
        Me.GridResumen = New DevExpress.XtraGrid.GridControl()
        Me.GridView5 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.PanelControl4 = New DevExpress.XtraEditors.PanelControl()
        Me.ChAgruparPorOP = New DevExpress.XtraEditors.CheckEdit()
        Me.ChAgruparPorEstado = New DevExpress.XtraEditors.CheckEdit()
        Me.ChAgruparPorOT = New DevExpress.XtraEditors.CheckEdit()
        Me.ChAgruparPorFechaEntrega = New DevExpress.XtraEditors.CheckEdit()
        Me.ChAgruparPorOrigen = New DevExpress.XtraEditors.CheckEdit()
        Me.ChAgruparPorLineaProd = New DevExpress.XtraEditors.CheckEdit()
        Me.ChAgruparPorArticulo = New DevExpress.XtraEditors.CheckEdit()
        Me.ChAgruparPorCentro = New DevExpress.XtraEditors.CheckEdit()
        Me.ChAgruparPorCliente = New DevExpress.XtraEditors.CheckEdit()
        Me.ChAgruparPorTipoCliente = New DevExpress.XtraEditors.CheckEdit()
        Me.ChAgruparPorFechaProd = New DevExpress.XtraEditors.CheckEdit()
        Me.BAsignarRecursos = New DevExpress.XtraEditors.SimpleButton()
        Me.BResumenAsignarLineaProd = New DevExpress.XtraEditors.SimpleButton()
        Me.XtraTabPageOrdenCentros = New DevExpress.XtraTab.XtraTabPage()
        Me.GridOpOrden = New DevExpress.XtraGrid.GridControl()
        Me.GridView4 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.PanelControl3 = New DevExpress.XtraEditors.PanelControl()
        Me.RadioGroupOrden = New DevExpress.XtraEditors.RadioGroup()
        Me.BOrdenBajar = New DevExpress.XtraEditors.SimpleButton()
        Me.BOrdenSubir = New DevExpress.XtraEditors.SimpleButton()
        Me.XtraTabPageRecursos = New DevExpress.XtraTab.XtraTabPage()
        Me.GridTiempos = New DevExpress.XtraGrid.GridControl()
        Me.GridView9 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.PanelControl5 = New DevExpress.XtraEditors.PanelControl()
        Me.BMoverHora = New DevExpress.XtraEditors.SimpleButton()
        Me.BVerParte = New DevExpress.XtraEditors.SimpleButton()
        Me.BTiemposGenerarOT = New DevExpress.XtraEditors.SimpleButton()
        Me.BTiemposCambiarLineaProd = New DevExpress.XtraEditors.SimpleButton()
        Me.TDescansos = New DevExpress.XtraEditors.ButtonEdit()
        Me.LabelControl5 = New DevExpress.XtraEditors.LabelControl()
        Me.BCalcularTiempos = New DevExpress.XtraEditors.SimpleButton()
        Me.BCambiarRecursos = New DevExpress.XtraEditors.SimpleButton()
        Me.THoraInicio = New DevExpress.XtraEditors.ButtonEdit()
        Me.LabelControl4 = New DevExpress.XtraEditors.LabelControl()
        Me.SL_LineaProd = New DevExpress.XtraEditors.SearchLookUpEdit()
        Me.GridView8 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.LabelControl3 = New DevExpress.XtraEditors.LabelControl()
        Me.BTiemposAumentarOrden = New DevExpress.XtraEditors.SimpleButton()
        Me.BTiemposReducirOrden = New DevExpress.XtraEditors.SimpleButton()
        Me.XtraTabPageOTs = New DevExpress.XtraTab.XtraTabPage()
        Me.SplitC_OT = New DevExpress.XtraEditors.SplitContainerControl()
        Me.GridOTs = New DevExpress.XtraGrid.GridControl()
        Me.GridView3 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.PanelControl6 = New DevExpress.XtraEditors.PanelControl()
        Me.BOtBorrar = New DevExpress.XtraEditors.SimpleButton()
        Me.BOtActivar = New DevExpress.XtraEditors.SimpleButton()
        Me.BOtEditar = New DevExpress.XtraEditors.SimpleButton()
        Me.SimpleButton2 = New DevExpress.XtraEditors.SimpleButton()
        Me.BOtPasarProvisional = New DevExpress.XtraEditors.SimpleButton()
        Me.SimpleButton1 = New DevExpress.XtraEditors.SimpleButton()
        Me.BOtMas = New DevExpress.XtraEditors.SimpleButton()
        Me.BOTDefinitiva = New DevExpress.XtraEditors.SimpleButton()
        Me.GridOtDetalle = New DevExpress.XtraGrid.GridControl()
        Me.GridView11 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.PanelControl7 = New DevExpress.XtraEditors.PanelControl()
        Me.BDetalleOTcambiarOP = New DevExpress.XtraEditors.SimpleButton()
        Me.BDetalleOtQuitar = New DevExpress.XtraEditors.SimpleButton()
        Me.LOtDetalle = New DevExpress.XtraEditors.LabelControl()
        Me.SimpleButton7 = New DevExpress.XtraEditors.SimpleButton()
        Me.SimpleButton8 = New DevExpress.XtraEditors.SimpleButton()
        Me.SimpleButton9 = New DevExpress.XtraEditors.SimpleButton()
        Me.SimpleButton10 = New DevExpress.XtraEditors.SimpleButton()
        Me.SimpleButton12 = New DevExpress.XtraEditors.SimpleButton()
        Me.SimpleButton13 = New DevExpress.XtraEditors.SimpleButton()
        Me.PanelControl2 = New DevExpress.XtraEditors.PanelControl()
        Me.BOtParte = New DevExpress.XtraEditors.SimpleButton()
        Me.SL_LineaProdOT = New DevExpress.XtraEditors.SearchLookUpEdit()
        Me.GridView10 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.LabelControl8 = New DevExpress.XtraEditors.LabelControl()
        Me.XtraTabPageObservaciones = New DevExpress.XtraTab.XtraTabPage()
        Me.TObservaciones = New DevExpress.XtraEditors.MemoEdit()
        Me.XtraTabPageLog = New DevExpress.XtraTab.XtraTabPage()
        Me.GridLog = New DevExpress.XtraGrid.GridControl()
        Me.GridView2 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.PanelLogTop = New DevExpress.XtraEditors.PanelControl()
        Me.LUsuarioAnulacion = New DevExpress.XtraEditors.LabelControl()
        Me.LLUsuarioAnulacion = New DevExpress.XtraEditors.LabelControl()
        Me.LFechaAnulacion = New DevExpress.XtraEditors.LabelControl()
        Me.LLFechaAnulacion = New DevExpress.XtraEditors.LabelControl()
        Me.LUsuarioModifica = New DevExpress.XtraEditors.LabelControl()
        Me.LLUsuarioModifica = New DevExpress.XtraEditors.LabelControl()
        Me.LFechaModifica = New DevExpress.XtraEditors.LabelControl()
        Me.LLfechaModifica = New DevExpress.XtraEditors.LabelControl()
        Me.LUsuarioCrea = New DevExpress.XtraEditors.LabelControl()
        Me.LLUsuarioCrea = New DevExpress.XtraEditors.LabelControl()
        Me.LFechaCrea = New DevExpress.XtraEditors.LabelControl()
        Me.LLFechaCrea = New DevExpress.XtraEditors.LabelControl()
        Me.PanelControl1 = New DevExpress.XtraEditors.PanelControl()
        Me.SL_TurnoProd = New DevExpress.XtraEditors.SearchLookUpEdit()
        Me.GridView7 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.LabelControl7 = New DevExpress.XtraEditors.LabelControl()
        Me.SL_ZonaProd = New DevExpress.XtraEditors.SearchLookUpEdit()
        Me.GridView6 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.LabelControl6 = New DevExpress.XtraEditors.LabelControl()
        Me.LFechaExpedicion = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl2 = New DevExpress.XtraEditors.LabelControl()
        Me.CoEstado = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.LabelControl1 = New DevExpress.XtraEditors.LabelControl()
        Me.TNombre = New DevExpress.XtraEditors.TextEdit()
        Me.LNombre = New DevExpress.XtraEditors.LabelControl()
        Me.TFecha = New DevExpress.XtraEditors.ButtonEdit()
        Me.LFecha = New DevExpress.XtraEditors.LabelControl()
        Me.LOrdenProd = New DevExpress.XtraEditors.LabelControl()
        Me.LLOrdenProd = New DevExpress.XtraEditors.LabelControl()
        Me.BarEditItem1 = New DevExpress.XtraBars.BarEditItem()
        Me.LabelControl9 = New DevExpress.XtraEditors.LabelControl()
        Me.TMinutosCambioRef = New DevExpress.XtraEditors.TextEdit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemComboBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.XtraTabControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.XtraTabControl1.SuspendLayout()
        Me.XtraTabPageRefeAProducir.SuspendLayout()
        CType(Me.GridLineas, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PanelRefTop, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelRefTop.SuspendLayout()
        Me.XtraTabPageResumen.SuspendLayout()
        CType(Me.GridResumen, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PanelControl4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelControl4.SuspendLayout()
        CType(Me.ChAgruparPorOP.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ChAgruparPorEstado.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ChAgruparPorOT.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ChAgruparPorFechaEntrega.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ChAgruparPorOrigen.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ChAgruparPorLineaProd.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ChAgruparPorArticulo.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ChAgruparPorCentro.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ChAgruparPorCliente.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ChAgruparPorTipoCliente.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ChAgruparPorFechaProd.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.XtraTabPageOrdenCentros.SuspendLayout()
        CType(Me.GridOpOrden, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PanelControl3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelControl3.SuspendLayout()
        CType(Me.RadioGroupOrden.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.XtraTabPageRecursos.SuspendLayout()
        CType(Me.GridTiempos, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PanelControl5, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelControl5.SuspendLayout()
        CType(Me.TDescansos.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.THoraInicio.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SL_LineaProd.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView8, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.XtraTabPageOTs.SuspendLayout()
        CType(Me.SplitC_OT, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SplitC_OT.Panel1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitC_OT.Panel1.SuspendLayout()
        CType(Me.SplitC_OT.Panel2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitC_OT.Panel2.SuspendLayout()
        Me.SplitC_OT.SuspendLayout()
        CType(Me.GridOTs, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PanelControl6, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelControl6.SuspendLayout()
        CType(Me.GridOtDetalle, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PanelControl7, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelControl7.SuspendLayout()
        CType(Me.PanelControl2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelControl2.SuspendLayout()
        CType(Me.SL_LineaProdOT.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView10, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.XtraTabPageObservaciones.SuspendLayout()
        CType(Me.TObservaciones.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.XtraTabPageLog.SuspendLayout()
        CType(Me.GridLog, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PanelLogTop, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelLogTop.SuspendLayout()
        CType(Me.PanelControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelControl1.SuspendLayout()
        CType(Me.SL_TurnoProd.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SL_ZonaProd.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CoEstado.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TNombre.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TFecha.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TMinutosCambioRef.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'BsiOpciones
        '
        Me.BsiOpciones.Caption = "Opciones"
        Me.BsiOpciones.Id = 4
        Me.BsiOpciones.Name = "BsiOpciones"
        '
        'BarManager1
        '
        Me.BarManager1.Bars.AddRange(New DevExpress.XtraBars.Bar() {Me.Bar1, Me.Bar2, Me.Bar3})
        Me.BarManager1.DockControls.Add(Me.barDockControlTop)
        Me.BarManager1.DockControls.Add(Me.barDockControlBottom)
        Me.BarManager1.DockControls.Add(Me.barDockControlLeft)
        Me.BarManager1.DockControls.Add(Me.barDockControlRight)
        Me.BarManager1.Form = Me
        Me.BarManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.BBI_Aceptar, Me.BBI_Cancelar, Me.BBI_Grabar, Me.BarButtonItem1, Me.BarSubItem1, Me.BBI_MostrarFases, Me.ChMostrarFases, Me.BarButtonItem2, Me.BarSubItem2, Me.BBI_Imprimir, Me.BBI_VistaPrevia, Me.LLista, Me.CoListaOP, Me.BBI_GenerarOT, Me.BBI_AplicarOrdenacion, Me.BBI_RehacerLista})
        Me.BarManager1.MainMenu = Me.Bar2
        Me.BarManager1.MaxItemId = 20
        Me.BarManager1.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemComboBox1})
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
        Me.Bar2.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.BBI_RehacerLista), New DevExpress.XtraBars.LinkPersistInfo(Me.BarSubItem1, True), New DevExpress.XtraBars.LinkPersistInfo(Me.BBI_GenerarOT), New DevExpress.XtraBars.LinkPersistInfo(Me.BBI_Imprimir, True), New DevExpress.XtraBars.LinkPersistInfo(Me.BBI_VistaPrevia), New DevExpress.XtraBars.LinkPersistInfo(Me.BBI_Grabar, True), New DevExpress.XtraBars.LinkPersistInfo(Me.BBI_Aceptar, True), New DevExpress.XtraBars.LinkPersistInfo(Me.BBI_Cancelar)})
        Me.Bar2.OptionsBar.MultiLine = True
        Me.Bar2.OptionsBar.UseWholeRow = True
        Me.Bar2.Text = "Menú principal"
        '
        'BBI_RehacerLista
        '
        Me.BBI_RehacerLista.Caption = "(F5) Rehacer lista"
        Me.BBI_RehacerLista.Id = 19
        Me.BBI_RehacerLista.ImageOptions.Image = CType(resources.GetObject("BBI_RehacerLista.ImageOptions.Image"), System.Drawing.Image)
        Me.BBI_RehacerLista.ImageOptions.LargeImage = CType(resources.GetObject("BBI_RehacerLista.ImageOptions.LargeImage"), System.Drawing.Image)
        Me.BBI_RehacerLista.Name = "BBI_RehacerLista"
        Me.BBI_RehacerLista.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        '
        'BarSubItem1
        '
        Me.BarSubItem1.Caption = "Opciones"
        Me.BarSubItem1.Id = 4
        Me.BarSubItem1.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.ChMostrarFases), New DevExpress.XtraBars.LinkPersistInfo(Me.BBI_AplicarOrdenacion, True)})
        Me.BarSubItem1.Name = "BarSubItem1"
        '
        'ChMostrarFases
        '
        Me.ChMostrarFases.BindableChecked = True
        Me.ChMostrarFases.Caption = "Mostrar fases"
        Me.ChMostrarFases.Checked = True
        Me.ChMostrarFases.Id = 6
        Me.ChMostrarFases.Name = "ChMostrarFases"
        Me.ChMostrarFases.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        '
        'BBI_AplicarOrdenacion
        '
        Me.BBI_AplicarOrdenacion.Caption = "Aplicar secuencia de ordenación tipo"
        Me.BBI_AplicarOrdenacion.Id = 18
        Me.BBI_AplicarOrdenacion.Name = "BBI_AplicarOrdenacion"
        '
        'BBI_GenerarOT
        '
        Me.BBI_GenerarOT.Caption = "Generar O.T."
        Me.BBI_GenerarOT.Id = 14
        Me.BBI_GenerarOT.Name = "BBI_GenerarOT"
        Me.BBI_GenerarOT.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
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
        Me.Bar3.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.LLista), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.Width, Me.CoListaOP, "", False, True, True, 144)})
        Me.Bar3.OptionsBar.AllowQuickCustomization = False
        Me.Bar3.OptionsBar.DrawDragBorder = False
        Me.Bar3.OptionsBar.UseWholeRow = True
        Me.Bar3.Text = "Barra de estado"
        '
        'LLista
        '
        Me.LLista.Caption = "Vista de las líneas"
        Me.LLista.Id = 11
        Me.LLista.Name = "LLista"
        '
        'CoListaOP
        '
        Me.CoListaOP.Caption = "BarEditItem1"
        Me.CoListaOP.Edit = Me.RepositoryItemComboBox1
        Me.CoListaOP.Id = 12
        Me.CoListaOP.Name = "CoListaOP"
        '
        'RepositoryItemComboBox1
        '
        Me.RepositoryItemComboBox1.AutoHeight = False
        Me.RepositoryItemComboBox1.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RepositoryItemComboBox1.Name = "RepositoryItemComboBox1"
        '
        'barDockControlTop
        '
        Me.barDockControlTop.CausesValidation = False
        Me.barDockControlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.barDockControlTop.Location = New System.Drawing.Point(0, 0)
        Me.barDockControlTop.Manager = Me.BarManager1
        Me.barDockControlTop.Size = New System.Drawing.Size(1237, 45)
        '
        'barDockControlBottom
        '
        Me.barDockControlBottom.CausesValidation = False
        Me.barDockControlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.barDockControlBottom.Location = New System.Drawing.Point(0, 739)
        Me.barDockControlBottom.Manager = Me.BarManager1
        Me.barDockControlBottom.Size = New System.Drawing.Size(1237, 22)
        '
        'barDockControlLeft
        '
        Me.barDockControlLeft.CausesValidation = False
        Me.barDockControlLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.barDockControlLeft.Location = New System.Drawing.Point(0, 45)
        Me.barDockControlLeft.Manager = Me.BarManager1
        Me.barDockControlLeft.Size = New System.Drawing.Size(0, 694)
        '
        'barDockControlRight
        '
        Me.barDockControlRight.CausesValidation = False
        Me.barDockControlRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.barDockControlRight.Location = New System.Drawing.Point(1237, 45)
        Me.barDockControlRight.Manager = Me.BarManager1
        Me.barDockControlRight.Size = New System.Drawing.Size(0, 694)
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
        'BarSubItem2
        '
        Me.BarSubItem2.Caption = "Imprimir"
        Me.BarSubItem2.Id = 8
        Me.BarSubItem2.Name = "BarSubItem2"
        '
        'XtraTabControl1
        '
        Me.XtraTabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.XtraTabControl1.Location = New System.Drawing.Point(0, 112)
        Me.XtraTabControl1.Name = "XtraTabControl1"
        Me.XtraTabControl1.SelectedTabPage = Me.XtraTabPageRefeAProducir
        Me.XtraTabControl1.Size = New System.Drawing.Size(1237, 627)
        Me.XtraTabControl1.TabIndex = 4
        Me.XtraTabControl1.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.XtraTabPageRefeAProducir, Me.XtraTabPageResumen, Me.XtraTabPageOrdenCentros, Me.XtraTabPageRecursos, Me.XtraTabPageOTs, Me.XtraTabPageObservaciones, Me.XtraTabPageLog})
        '
        'XtraTabPageRefeAProducir
        '
        Me.XtraTabPageRefeAProducir.Controls.Add(Me.GridLineas)
        Me.XtraTabPageRefeAProducir.Controls.Add(Me.PanelRefTop)
        Me.XtraTabPageRefeAProducir.Name = "XtraTabPageRefeAProducir"
        Me.XtraTabPageRefeAProducir.Padding = New System.Windows.Forms.Padding(3)
        Me.XtraTabPageRefeAProducir.Size = New System.Drawing.Size(1235, 602)
        Me.XtraTabPageRefeAProducir.Text = "Referencias a producir"
        '
        'GridLineas
        '
        Me.GridLineas.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridLineas.Location = New System.Drawing.Point(3, 52)
        Me.GridLineas.MainView = Me.GridView1
        Me.GridLineas.Name = "GridLineas"
        Me.GridLineas.Size = New System.Drawing.Size(1229, 547)
        Me.GridLineas.TabIndex = 12
        Me.GridLineas.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridView1})
        '
        'GridView1
        '
        Me.GridView1.GridControl = Me.GridLineas
        Me.GridView1.Name = "GridView1"
        Me.GridView1.OptionsBehavior.AllowAddRows = DevExpress.Utils.DefaultBoolean.[False]
        Me.GridView1.OptionsBehavior.AllowDeleteRows = DevExpress.Utils.DefaultBoolean.[False]
        Me.GridView1.OptionsBehavior.Editable = False
        Me.GridView1.OptionsBehavior.[ReadOnly] = True
        Me.GridView1.OptionsSelection.MultiSelect = True
        Me.GridView1.OptionsView.ColumnAutoWidth = False
        Me.GridView1.OptionsView.ShowFooter = True
        Me.GridView1.VertScrollTipFieldName = "COD_FACTURA"
        '
        'PanelRefTop
        '
        Me.PanelRefTop.Controls.Add(Me.BDetalleAsignarRecursos)
        Me.PanelRefTop.Controls.Add(Me.BAsignarLineaProd)
        Me.PanelRefTop.Controls.Add(Me.BBajarLinea)
        Me.PanelRefTop.Controls.Add(Me.BSubirLinea)
        Me.PanelRefTop.Controls.Add(Me.BBorrarLinea)
        Me.PanelRefTop.Controls.Add(Me.BEditarLinea)
        Me.PanelRefTop.Controls.Add(Me.BNuevaLinea)
        Me.PanelRefTop.Controls.Add(Me.BNuevoDesdePedido)
        Me.PanelRefTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelRefTop.Location = New System.Drawing.Point(3, 3)
        Me.PanelRefTop.Name = "PanelRefTop"
        Me.PanelRefTop.Size = New System.Drawing.Size(1229, 49)
        Me.PanelRefTop.TabIndex = 11
        '
        'BDetalleAsignarRecursos
        '
        Me.BDetalleAsignarRecursos.ImageOptions.Image = CType(resources.GetObject("BDetalleAsignarRecursos.ImageOptions.Image"), System.Drawing.Image)
        Me.BDetalleAsignarRecursos.Location = New System.Drawing.Point(1006, 5)
        Me.BDetalleAsignarRecursos.Name = "BDetalleAsignarRecursos"
        Me.BDetalleAsignarRecursos.Size = New System.Drawing.Size(146, 39)
        Me.BDetalleAsignarRecursos.TabIndex = 12
        Me.BDetalleAsignarRecursos.Text = "Asignar recursos"
        '
        'BAsignarLineaProd
        '
        Me.BAsignarLineaProd.ImageOptions.Image = CType(resources.GetObject("BAsignarLineaProd.ImageOptions.Image"), System.Drawing.Image)
        Me.BAsignarLineaProd.Location = New System.Drawing.Point(822, 5)
        Me.BAsignarLineaProd.Name = "BAsignarLineaProd"
        Me.BAsignarLineaProd.Size = New System.Drawing.Size(178, 39)
        Me.BAsignarLineaProd.TabIndex = 7
        Me.BAsignarLineaProd.Text = "Asignar línea de producción"
        '
        'BBajarLinea
        '
        Me.BBajarLinea.ImageOptions.Image = My.Resources.Resources.movedown_16x16
        Me.BBajarLinea.Location = New System.Drawing.Point(745, 5)
        Me.BBajarLinea.Name = "BBajarLinea"
        Me.BBajarLinea.Size = New System.Drawing.Size(65, 39)
        Me.BBajarLinea.TabIndex = 5
        Me.BBajarLinea.Text = "Bajar"
        '
        'BSubirLinea
        '
        Me.BSubirLinea.ImageOptions.Image = My.Resources.Resources.moveup_16x16
        Me.BSubirLinea.Location = New System.Drawing.Point(674, 5)
        Me.BSubirLinea.Name = "BSubirLinea"
        Me.BSubirLinea.Size = New System.Drawing.Size(65, 39)
        Me.BSubirLinea.TabIndex = 4
        Me.BSubirLinea.Text = "Subir"
        '
        'BBorrarLinea
        '
        Me.BBorrarLinea.ImageOptions.Image = My.Resources.Resources.delete_16x16
        Me.BBorrarLinea.Location = New System.Drawing.Point(543, 5)
        Me.BBorrarLinea.Name = "BBorrarLinea"
        Me.BBorrarLinea.Size = New System.Drawing.Size(112, 39)
        Me.BBorrarLinea.TabIndex = 3
        Me.BBorrarLinea.Text = "Borrar referencia"
        '
        'BEditarLinea
        '
        Me.BEditarLinea.ImageOptions.Image = My.Resources.Resources.open_16x16
        Me.BEditarLinea.Location = New System.Drawing.Point(425, 5)
        Me.BEditarLinea.Name = "BEditarLinea"
        Me.BEditarLinea.Size = New System.Drawing.Size(112, 39)
        Me.BEditarLinea.TabIndex = 2
        Me.BEditarLinea.Text = "Editar referencia"
        '
        'BNuevaLinea
        '
        Me.BNuevaLinea.ImageOptions.Image = My.Resources.Resources.add_16x16
        Me.BNuevaLinea.Location = New System.Drawing.Point(307, 5)
        Me.BNuevaLinea.Name = "BNuevaLinea"
        Me.BNuevaLinea.Size = New System.Drawing.Size(112, 39)
        Me.BNuevaLinea.TabIndex = 1
        Me.BNuevaLinea.Text = "Nueva referencia"
        '
        'BNuevoDesdePedido
        '
        Me.BNuevoDesdePedido.ImageOptions.Image = CType(resources.GetObject("BNuevoDesdePedido.ImageOptions.Image"), System.Drawing.Image)
        Me.BNuevoDesdePedido.Location = New System.Drawing.Point(3, 5)
        Me.BNuevoDesdePedido.Name = "BNuevoDesdePedido"
        Me.BNuevoDesdePedido.Size = New System.Drawing.Size(275, 39)
        Me.BNuevoDesdePedido.TabIndex = 0
        Me.BNuevoDesdePedido.Text = "Agregar referencias desde pedidos o previsiones"
        '
        'XtraTabPageResumen
        '
        Me.XtraTabPageResumen.Controls.Add(Me.GridResumen)
        Me.XtraTabPageResumen.Controls.Add(Me.PanelControl4)
        Me.XtraTabPageResumen.Name = "XtraTabPageResumen"
        Me.XtraTabPageResumen.Padding = New System.Windows.Forms.Padding(3)
        Me.XtraTabPageResumen.Size = New System.Drawing.Size(1235, 602)
        Me.XtraTabPageResumen.Text = "Resumen"
        '
        'GridResumen
        '
        Me.GridResumen.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridResumen.Location = New System.Drawing.Point(3, 52)
        Me.GridResumen.MainView = Me.GridView5
        Me.GridResumen.Name = "GridResumen"
        Me.GridResumen.Size = New System.Drawing.Size(1229, 547)
        Me.GridResumen.TabIndex = 14
        Me.GridResumen.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridView5})
        '
        'GridView5
        '
        Me.GridView5.GridControl = Me.GridResumen
        Me.GridView5.Name = "GridView5"
        Me.GridView5.OptionsBehavior.AllowAddRows = DevExpress.Utils.DefaultBoolean.[False]
        Me.GridView5.OptionsBehavior.AllowDeleteRows = DevExpress.Utils.DefaultBoolean.[False]
        Me.GridView5.OptionsBehavior.Editable = False
        Me.GridView5.OptionsBehavior.[ReadOnly] = True
        Me.GridView5.OptionsSelection.MultiSelect = True
        Me.GridView5.OptionsView.ColumnAutoWidth = False
        Me.GridView5.OptionsView.ShowFooter = True
        Me.GridView5.VertScrollTipFieldName = "COD_FACTURA"
        '
        'PanelControl4
        '
        Me.PanelControl4.Controls.Add(Me.ChAgruparPorOP)
        Me.PanelControl4.Controls.Add(Me.ChAgruparPorEstado)
        Me.PanelControl4.Controls.Add(Me.ChAgruparPorOT)
        Me.PanelControl4.Controls.Add(Me.ChAgruparPorFechaEntrega)
        Me.PanelControl4.Controls.Add(Me.ChAgruparPorOrigen)
        Me.PanelControl4.Controls.Add(Me.ChAgruparPorLineaProd)
        Me.PanelControl4.Controls.Add(Me.ChAgruparPorArticulo)
        Me.PanelControl4.Controls.Add(Me.ChAgruparPorCentro)
        Me.PanelControl4.Controls.Add(Me.ChAgruparPorCliente)
        Me.PanelControl4.Controls.Add(Me.ChAgruparPorTipoCliente)
        Me.PanelControl4.Controls.Add(Me.ChAgruparPorFechaProd)
        Me.PanelControl4.Controls.Add(Me.BAsignarRecursos)
        Me.PanelControl4.Controls.Add(Me.BResumenAsignarLineaProd)
        Me.PanelControl4.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelControl4.Location = New System.Drawing.Point(3, 3)
        Me.PanelControl4.Name = "PanelControl4"
        Me.PanelControl4.Size = New System.Drawing.Size(1229, 49)
        Me.PanelControl4.TabIndex = 13
        '
        'ChAgruparPorOP
        '
        Me.ChAgruparPorOP.Location = New System.Drawing.Point(526, 5)
        Me.ChAgruparPorOP.MenuManager = Me.BarManager1
        Me.ChAgruparPorOP.Name = "ChAgruparPorOP"
        Me.ChAgruparPorOP.Properties.Caption = "O.P."
        Me.ChAgruparPorOP.Size = New System.Drawing.Size(56, 20)
        Me.ChAgruparPorOP.TabIndex = 22
        Me.ChAgruparPorOP.Visible = False
        '
        'ChAgruparPorEstado
        '
        Me.ChAgruparPorEstado.Location = New System.Drawing.Point(449, 24)
        Me.ChAgruparPorEstado.MenuManager = Me.BarManager1
        Me.ChAgruparPorEstado.Name = "ChAgruparPorEstado"
        Me.ChAgruparPorEstado.Properties.Caption = "Estado"
        Me.ChAgruparPorEstado.Size = New System.Drawing.Size(69, 20)
        Me.ChAgruparPorEstado.TabIndex = 21
        '
        'ChAgruparPorOT
        '
        Me.ChAgruparPorOT.Location = New System.Drawing.Point(449, 5)
        Me.ChAgruparPorOT.MenuManager = Me.BarManager1
        Me.ChAgruparPorOT.Name = "ChAgruparPorOT"
        Me.ChAgruparPorOT.Properties.Caption = "O.T."
        Me.ChAgruparPorOT.Size = New System.Drawing.Size(69, 20)
        Me.ChAgruparPorOT.TabIndex = 20
        '
        'ChAgruparPorFechaEntrega
        '
        Me.ChAgruparPorFechaEntrega.Location = New System.Drawing.Point(197, 5)
        Me.ChAgruparPorFechaEntrega.MenuManager = Me.BarManager1
        Me.ChAgruparPorFechaEntrega.Name = "ChAgruparPorFechaEntrega"
        Me.ChAgruparPorFechaEntrega.Properties.Caption = "Fecha entrega"
        Me.ChAgruparPorFechaEntrega.Size = New System.Drawing.Size(104, 20)
        Me.ChAgruparPorFechaEntrega.TabIndex = 19
        '
        'ChAgruparPorOrigen
        '
        Me.ChAgruparPorOrigen.Location = New System.Drawing.Point(5, 5)
        Me.ChAgruparPorOrigen.MenuManager = Me.BarManager1
        Me.ChAgruparPorOrigen.Name = "ChAgruparPorOrigen"
        Me.ChAgruparPorOrigen.Properties.Caption = "Origen"
        Me.ChAgruparPorOrigen.Size = New System.Drawing.Size(60, 20)
        Me.ChAgruparPorOrigen.TabIndex = 18
        '
        'ChAgruparPorLineaProd
        '
        Me.ChAgruparPorLineaProd.Location = New System.Drawing.Point(307, 24)
        Me.ChAgruparPorLineaProd.MenuManager = Me.BarManager1
        Me.ChAgruparPorLineaProd.Name = "ChAgruparPorLineaProd"
        Me.ChAgruparPorLineaProd.Properties.Caption = "Línea de producción"
        Me.ChAgruparPorLineaProd.Size = New System.Drawing.Size(136, 20)
        Me.ChAgruparPorLineaProd.TabIndex = 17
        '
        'ChAgruparPorArticulo
        '
        Me.ChAgruparPorArticulo.Location = New System.Drawing.Point(307, 5)
        Me.ChAgruparPorArticulo.MenuManager = Me.BarManager1
        Me.ChAgruparPorArticulo.Name = "ChAgruparPorArticulo"
        Me.ChAgruparPorArticulo.Properties.Caption = "Artículo"
        Me.ChAgruparPorArticulo.Size = New System.Drawing.Size(71, 20)
        Me.ChAgruparPorArticulo.TabIndex = 16
        '
        'ChAgruparPorCentro
        '
        Me.ChAgruparPorCentro.Location = New System.Drawing.Point(197, 24)
        Me.ChAgruparPorCentro.MenuManager = Me.BarManager1
        Me.ChAgruparPorCentro.Name = "ChAgruparPorCentro"
        Me.ChAgruparPorCentro.Properties.Caption = "Plataforma"
        Me.ChAgruparPorCentro.Size = New System.Drawing.Size(85, 20)
        Me.ChAgruparPorCentro.TabIndex = 15
        '
        'ChAgruparPorCliente
        '
        Me.ChAgruparPorCliente.Location = New System.Drawing.Point(103, 24)
        Me.ChAgruparPorCliente.MenuManager = Me.BarManager1
        Me.ChAgruparPorCliente.Name = "ChAgruparPorCliente"
        Me.ChAgruparPorCliente.Properties.Caption = "Cliente"
        Me.ChAgruparPorCliente.Size = New System.Drawing.Size(75, 20)
        Me.ChAgruparPorCliente.TabIndex = 14
        '
        'ChAgruparPorTipoCliente
        '
        Me.ChAgruparPorTipoCliente.Location = New System.Drawing.Point(5, 24)
        Me.ChAgruparPorTipoCliente.MenuManager = Me.BarManager1
        Me.ChAgruparPorTipoCliente.Name = "ChAgruparPorTipoCliente"
        Me.ChAgruparPorTipoCliente.Properties.Caption = "Tipo de cliente"
        Me.ChAgruparPorTipoCliente.Size = New System.Drawing.Size(106, 20)
        Me.ChAgruparPorTipoCliente.TabIndex = 13
        '
        'ChAgruparPorFechaProd
        '
        Me.ChAgruparPorFechaProd.Location = New System.Drawing.Point(103, 5)
        Me.ChAgruparPorFechaProd.MenuManager = Me.BarManager1
        Me.ChAgruparPorFechaProd.Name = "ChAgruparPorFechaProd"
        Me.ChAgruparPorFechaProd.Properties.Caption = "Fecha prod."
        Me.ChAgruparPorFechaProd.Size = New System.Drawing.Size(88, 20)
        Me.ChAgruparPorFechaProd.TabIndex = 12
        '
        'BAsignarRecursos
        '
        Me.BAsignarRecursos.ImageOptions.Image = CType(resources.GetObject("BAsignarRecursos.ImageOptions.Image"), System.Drawing.Image)
        Me.BAsignarRecursos.Location = New System.Drawing.Point(847, 4)
        Me.BAsignarRecursos.Name = "BAsignarRecursos"
        Me.BAsignarRecursos.Size = New System.Drawing.Size(146, 39)
        Me.BAsignarRecursos.TabIndex = 11
        Me.BAsignarRecursos.Text = "Asignar recursos"
        '
        'BResumenAsignarLineaProd
        '
        Me.BResumenAsignarLineaProd.ImageOptions.Image = CType(resources.GetObject("BResumenAsignarLineaProd.ImageOptions.Image"), System.Drawing.Image)
        Me.BResumenAsignarLineaProd.Location = New System.Drawing.Point(663, 4)
        Me.BResumenAsignarLineaProd.Name = "BResumenAsignarLineaProd"
        Me.BResumenAsignarLineaProd.Size = New System.Drawing.Size(178, 39)
        Me.BResumenAsignarLineaProd.TabIndex = 10
        Me.BResumenAsignarLineaProd.Text = "Asignar línea de producción"
        '
        'XtraTabPageOrdenCentros
        '
        Me.XtraTabPageOrdenCentros.Controls.Add(Me.GridOpOrden)
        Me.XtraTabPageOrdenCentros.Controls.Add(Me.PanelControl3)
        Me.XtraTabPageOrdenCentros.Name = "XtraTabPageOrdenCentros"
        Me.XtraTabPageOrdenCentros.Size = New System.Drawing.Size(1235, 602)
        Me.XtraTabPageOrdenCentros.Text = "Ordenar plataformas"
        '
        'GridOpOrden
        '
        Me.GridOpOrden.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridOpOrden.Location = New System.Drawing.Point(0, 49)
        Me.GridOpOrden.MainView = Me.GridView4
        Me.GridOpOrden.Name = "GridOpOrden"
        Me.GridOpOrden.Size = New System.Drawing.Size(1235, 553)
        Me.GridOpOrden.TabIndex = 13
        Me.GridOpOrden.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridView4})
        '
        'GridView4
        '
        Me.GridView4.GridControl = Me.GridOpOrden
        Me.GridView4.Name = "GridView4"
        Me.GridView4.OptionsBehavior.AllowAddRows = DevExpress.Utils.DefaultBoolean.[False]
        Me.GridView4.OptionsBehavior.AllowDeleteRows = DevExpress.Utils.DefaultBoolean.[False]
        Me.GridView4.OptionsBehavior.Editable = False
        Me.GridView4.OptionsBehavior.[ReadOnly] = True
        Me.GridView4.OptionsSelection.MultiSelect = True
        Me.GridView4.OptionsView.ColumnAutoWidth = False
        Me.GridView4.OptionsView.ShowFooter = True
        Me.GridView4.VertScrollTipFieldName = "COD_FACTURA"
        '
        'PanelControl3
        '
        Me.PanelControl3.Controls.Add(Me.RadioGroupOrden)
        Me.PanelControl3.Controls.Add(Me.BOrdenBajar)
        Me.PanelControl3.Controls.Add(Me.BOrdenSubir)
        Me.PanelControl3.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelControl3.Location = New System.Drawing.Point(0, 0)
        Me.PanelControl3.Name = "PanelControl3"
        Me.PanelControl3.Size = New System.Drawing.Size(1235, 49)
        Me.PanelControl3.TabIndex = 12
        '
        'RadioGroupOrden
        '
        Me.RadioGroupOrden.Location = New System.Drawing.Point(11, 5)
        Me.RadioGroupOrden.MenuManager = Me.BarManager1
        Me.RadioGroupOrden.Name = "RadioGroupOrden"
        Me.RadioGroupOrden.Size = New System.Drawing.Size(184, 38)
        Me.RadioGroupOrden.TabIndex = 6
        '
        'BOrdenBajar
        '
        Me.BOrdenBajar.ImageOptions.Image = My.Resources.Resources.movedown_16x16
        Me.BOrdenBajar.Location = New System.Drawing.Point(272, 4)
        Me.BOrdenBajar.Name = "BOrdenBajar"
        Me.BOrdenBajar.Size = New System.Drawing.Size(65, 39)
        Me.BOrdenBajar.TabIndex = 5
        Me.BOrdenBajar.Text = "Bajar"
        '
        'BOrdenSubir
        '
        Me.BOrdenSubir.ImageOptions.Image = My.Resources.Resources.moveup_16x16
        Me.BOrdenSubir.Location = New System.Drawing.Point(201, 4)
        Me.BOrdenSubir.Name = "BOrdenSubir"
        Me.BOrdenSubir.Size = New System.Drawing.Size(65, 39)
        Me.BOrdenSubir.TabIndex = 4
        Me.BOrdenSubir.Text = "Subir"
        '
        'XtraTabPageRecursos
        '
        Me.XtraTabPageRecursos.Controls.Add(Me.GridTiempos)
        Me.XtraTabPageRecursos.Controls.Add(Me.PanelControl5)
        Me.XtraTabPageRecursos.Name = "XtraTabPageRecursos"
        Me.XtraTabPageRecursos.Padding = New System.Windows.Forms.Padding(3)
        Me.XtraTabPageRecursos.Size = New System.Drawing.Size(1235, 602)
        Me.XtraTabPageRecursos.Text = "Recursos y tiempos"
        '
        'GridTiempos
        '
        Me.GridTiempos.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridTiempos.Location = New System.Drawing.Point(3, 52)
        Me.GridTiempos.MainView = Me.GridView9
        Me.GridTiempos.Name = "GridTiempos"
        Me.GridTiempos.Size = New System.Drawing.Size(1229, 547)
        Me.GridTiempos.TabIndex = 14
        Me.GridTiempos.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridView9})
        '
        'GridView9
        '
        Me.GridView9.GridControl = Me.GridTiempos
        Me.GridView9.Name = "GridView9"
        Me.GridView9.OptionsBehavior.AllowAddRows = DevExpress.Utils.DefaultBoolean.[False]
        Me.GridView9.OptionsBehavior.AllowDeleteRows = DevExpress.Utils.DefaultBoolean.[False]
        Me.GridView9.OptionsBehavior.Editable = False
        Me.GridView9.OptionsBehavior.[ReadOnly] = True
        Me.GridView9.OptionsSelection.MultiSelect = True
        Me.GridView9.OptionsView.ColumnAutoWidth = False
        Me.GridView9.OptionsView.ShowFooter = True
        Me.GridView9.VertScrollTipFieldName = "COD_FACTURA"
        '
        'PanelControl5
        '
        Me.PanelControl5.Controls.Add(Me.TMinutosCambioRef)
        Me.PanelControl5.Controls.Add(Me.LabelControl9)
        Me.PanelControl5.Controls.Add(Me.BMoverHora)
        Me.PanelControl5.Controls.Add(Me.BVerParte)
        Me.PanelControl5.Controls.Add(Me.BTiemposGenerarOT)
        Me.PanelControl5.Controls.Add(Me.BTiemposCambiarLineaProd)
        Me.PanelControl5.Controls.Add(Me.TDescansos)
        Me.PanelControl5.Controls.Add(Me.LabelControl5)
        Me.PanelControl5.Controls.Add(Me.BCalcularTiempos)
        Me.PanelControl5.Controls.Add(Me.BCambiarRecursos)
        Me.PanelControl5.Controls.Add(Me.THoraInicio)
        Me.PanelControl5.Controls.Add(Me.LabelControl4)
        Me.PanelControl5.Controls.Add(Me.SL_LineaProd)
        Me.PanelControl5.Controls.Add(Me.LabelControl3)
        Me.PanelControl5.Controls.Add(Me.BTiemposAumentarOrden)
        Me.PanelControl5.Controls.Add(Me.BTiemposReducirOrden)
        Me.PanelControl5.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelControl5.Location = New System.Drawing.Point(3, 3)
        Me.PanelControl5.Name = "PanelControl5"
        Me.PanelControl5.Size = New System.Drawing.Size(1229, 49)
        Me.PanelControl5.TabIndex = 13
        '
        'BMoverHora
        '
        Me.BMoverHora.Location = New System.Drawing.Point(609, 3)
        Me.BMoverHora.Name = "BMoverHora"
        Me.BMoverHora.Size = New System.Drawing.Size(70, 39)
        Me.BMoverHora.TabIndex = 224
        Me.BMoverHora.Text = "Mover hora"
        '
        'BVerParte
        '
        Me.BVerParte.ImageOptions.Image = CType(resources.GetObject("BVerParte.ImageOptions.Image"), System.Drawing.Image)
        Me.BVerParte.Location = New System.Drawing.Point(1273, 3)
        Me.BVerParte.Name = "BVerParte"
        Me.BVerParte.Size = New System.Drawing.Size(139, 39)
        Me.BVerParte.TabIndex = 223
        Me.BVerParte.Text = "Parte de producción"
        '
        'BTiemposGenerarOT
        '
        Me.BTiemposGenerarOT.ImageOptions.Image = CType(resources.GetObject("BTiemposGenerarOT.ImageOptions.Image"), System.Drawing.Image)
        Me.BTiemposGenerarOT.Location = New System.Drawing.Point(1158, 3)
        Me.BTiemposGenerarOT.Name = "BTiemposGenerarOT"
        Me.BTiemposGenerarOT.Size = New System.Drawing.Size(109, 39)
        Me.BTiemposGenerarOT.TabIndex = 222
        Me.BTiemposGenerarOT.Text = "Generar OT"
        '
        'BTiemposCambiarLineaProd
        '
        Me.BTiemposCambiarLineaProd.ImageOptions.Image = CType(resources.GetObject("BTiemposCambiarLineaProd.ImageOptions.Image"), System.Drawing.Image)
        Me.BTiemposCambiarLineaProd.Location = New System.Drawing.Point(974, 3)
        Me.BTiemposCambiarLineaProd.Name = "BTiemposCambiarLineaProd"
        Me.BTiemposCambiarLineaProd.Size = New System.Drawing.Size(178, 39)
        Me.BTiemposCambiarLineaProd.TabIndex = 221
        Me.BTiemposCambiarLineaProd.Text = "Cambiar línea de producción"
        '
        'TDescansos
        '
        Me.TDescansos.Location = New System.Drawing.Point(211, 20)
        Me.TDescansos.MenuManager = Me.BarManager1
        Me.TDescansos.Name = "TDescansos"
        Me.TDescansos.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.TDescansos.Size = New System.Drawing.Size(185, 20)
        Me.TDescansos.TabIndex = 220
        '
        'LabelControl5
        '
        Me.LabelControl5.Location = New System.Drawing.Point(211, 5)
        Me.LabelControl5.Name = "LabelControl5"
        Me.LabelControl5.Size = New System.Drawing.Size(61, 13)
        Me.LabelControl5.TabIndex = 219
        Me.LabelControl5.Text = "Descansos:  "
        Me.LabelControl5.ToolTip = " Hora1:Minuto1-Duracion1|Hora2:Minuto2-Duración2...    (Las duraciones en minutos)"
        '
        'BCalcularTiempos
        '
        Me.BCalcularTiempos.ImageOptions.Image = CType(resources.GetObject("BCalcularTiempos.ImageOptions.Image"), System.Drawing.Image)
        Me.BCalcularTiempos.Location = New System.Drawing.Point(484, 3)
        Me.BCalcularTiempos.Name = "BCalcularTiempos"
        Me.BCalcularTiempos.Size = New System.Drawing.Size(119, 39)
        Me.BCalcularTiempos.TabIndex = 218
        Me.BCalcularTiempos.Text = "Calcular tiempos"
        '
        'BCambiarRecursos
        '
        Me.BCambiarRecursos.ImageOptions.Image = CType(resources.GetObject("BCambiarRecursos.ImageOptions.Image"), System.Drawing.Image)
        Me.BCambiarRecursos.Location = New System.Drawing.Point(827, 3)
        Me.BCambiarRecursos.Name = "BCambiarRecursos"
        Me.BCambiarRecursos.Size = New System.Drawing.Size(141, 39)
        Me.BCambiarRecursos.TabIndex = 217
        Me.BCambiarRecursos.Text = "Cambiar recursos"
        '
        'THoraInicio
        '
        Me.THoraInicio.Location = New System.Drawing.Point(126, 20)
        Me.THoraInicio.MenuManager = Me.BarManager1
        Me.THoraInicio.Name = "THoraInicio"
        Me.THoraInicio.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.THoraInicio.Size = New System.Drawing.Size(79, 20)
        Me.THoraInicio.TabIndex = 216
        '
        'LabelControl4
        '
        Me.LabelControl4.Location = New System.Drawing.Point(126, 5)
        Me.LabelControl4.Name = "LabelControl4"
        Me.LabelControl4.Size = New System.Drawing.Size(64, 13)
        Me.LabelControl4.TabIndex = 215
        Me.LabelControl4.Text = "Hora de inicio"
        '
        'SL_LineaProd
        '
        Me.SL_LineaProd.Location = New System.Drawing.Point(14, 20)
        Me.SL_LineaProd.Name = "SL_LineaProd"
        Me.SL_LineaProd.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.SL_LineaProd.Properties.PopupView = Me.GridView8
        Me.SL_LineaProd.Size = New System.Drawing.Size(107, 20)
        Me.SL_LineaProd.TabIndex = 214
        Me.SL_LineaProd.Tag = "TIPO_ARTICULO"
        '
        'GridView8
        '
        Me.GridView8.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.RowFocus
        Me.GridView8.Name = "GridView8"
        Me.GridView8.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.GridView8.OptionsView.ShowGroupPanel = False
        '
        'LabelControl3
        '
        Me.LabelControl3.Location = New System.Drawing.Point(16, 5)
        Me.LabelControl3.Name = "LabelControl3"
        Me.LabelControl3.Size = New System.Drawing.Size(95, 13)
        Me.LabelControl3.TabIndex = 213
        Me.LabelControl3.Text = "Línea de producción"
        '
        'BTiemposAumentarOrden
        '
        Me.BTiemposAumentarOrden.ImageOptions.Image = My.Resources.Resources.movedown_16x16
        Me.BTiemposAumentarOrden.Location = New System.Drawing.Point(756, 3)
        Me.BTiemposAumentarOrden.Name = "BTiemposAumentarOrden"
        Me.BTiemposAumentarOrden.Size = New System.Drawing.Size(65, 39)
        Me.BTiemposAumentarOrden.TabIndex = 5
        Me.BTiemposAumentarOrden.Text = "Bajar"
        '
        'BTiemposReducirOrden
        '
        Me.BTiemposReducirOrden.ImageOptions.Image = My.Resources.Resources.moveup_16x16
        Me.BTiemposReducirOrden.Location = New System.Drawing.Point(685, 3)
        Me.BTiemposReducirOrden.Name = "BTiemposReducirOrden"
        Me.BTiemposReducirOrden.Size = New System.Drawing.Size(65, 39)
        Me.BTiemposReducirOrden.TabIndex = 4
        Me.BTiemposReducirOrden.Text = "Subir"
        '
        'XtraTabPageOTs
        '
        Me.XtraTabPageOTs.Controls.Add(Me.SplitC_OT)
        Me.XtraTabPageOTs.Controls.Add(Me.PanelControl2)
        Me.XtraTabPageOTs.Name = "XtraTabPageOTs"
        Me.XtraTabPageOTs.Padding = New System.Windows.Forms.Padding(3)
        Me.XtraTabPageOTs.Size = New System.Drawing.Size(1235, 602)
        Me.XtraTabPageOTs.Text = "Ordenes de trabajo"
        '
        'SplitC_OT
        '
        Me.SplitC_OT.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitC_OT.Location = New System.Drawing.Point(3, 52)
        Me.SplitC_OT.Name = "SplitC_OT"
        '
        'SplitC_OT.Panel1
        '
        Me.SplitC_OT.Panel1.Controls.Add(Me.GridOTs)
        Me.SplitC_OT.Panel1.Controls.Add(Me.PanelControl6)
        Me.SplitC_OT.Panel1.Text = "Panel1"
        '
        'SplitC_OT.Panel2
        '
        Me.SplitC_OT.Panel2.Controls.Add(Me.GridOtDetalle)
        Me.SplitC_OT.Panel2.Controls.Add(Me.PanelControl7)
        Me.SplitC_OT.Panel2.Text = "Panel2"
        Me.SplitC_OT.Size = New System.Drawing.Size(1229, 547)
        Me.SplitC_OT.SplitterPosition = 772
        Me.SplitC_OT.TabIndex = 14
        Me.SplitC_OT.Text = "SplitContainerControl1"
        '
        'GridOTs
        '
        Me.GridOTs.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridOTs.Location = New System.Drawing.Point(0, 49)
        Me.GridOTs.MainView = Me.GridView3
        Me.GridOTs.Name = "GridOTs"
        Me.GridOTs.Size = New System.Drawing.Size(772, 498)
        Me.GridOTs.TabIndex = 13
        Me.GridOTs.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridView3})
        '
        'GridView3
        '
        Me.GridView3.GridControl = Me.GridOTs
        Me.GridView3.Name = "GridView3"
        Me.GridView3.OptionsBehavior.AllowAddRows = DevExpress.Utils.DefaultBoolean.[False]
        Me.GridView3.OptionsBehavior.AllowDeleteRows = DevExpress.Utils.DefaultBoolean.[False]
        Me.GridView3.OptionsBehavior.Editable = False
        Me.GridView3.OptionsBehavior.[ReadOnly] = True
        Me.GridView3.OptionsSelection.MultiSelect = True
        Me.GridView3.OptionsView.ColumnAutoWidth = False
        Me.GridView3.OptionsView.ShowFooter = True
        Me.GridView3.VertScrollTipFieldName = "COD_FACTURA"
        '
        'PanelControl6
        '
        Me.PanelControl6.Controls.Add(Me.BOtBorrar)
        Me.PanelControl6.Controls.Add(Me.BOtActivar)
        Me.PanelControl6.Controls.Add(Me.BOtEditar)
        Me.PanelControl6.Controls.Add(Me.SimpleButton2)
        Me.PanelControl6.Controls.Add(Me.BOtPasarProvisional)
        Me.PanelControl6.Controls.Add(Me.SimpleButton1)
        Me.PanelControl6.Controls.Add(Me.BOtMas)
        Me.PanelControl6.Controls.Add(Me.BOTDefinitiva)
        Me.PanelControl6.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelControl6.Location = New System.Drawing.Point(0, 0)
        Me.PanelControl6.Name = "PanelControl6"
        Me.PanelControl6.Size = New System.Drawing.Size(772, 49)
        Me.PanelControl6.TabIndex = 14
        '
        'BOtBorrar
        '
        Me.BOtBorrar.ImageOptions.Image = CType(resources.GetObject("BOtBorrar.ImageOptions.Image"), System.Drawing.Image)
        Me.BOtBorrar.Location = New System.Drawing.Point(681, 5)
        Me.BOtBorrar.Name = "BOtBorrar"
        Me.BOtBorrar.Size = New System.Drawing.Size(80, 39)
        Me.BOtBorrar.TabIndex = 229
        Me.BOtBorrar.Text = "Borrar"
        Me.BOtBorrar.ToolTip = "Borrar OO.TT. seleccionadas"
        Me.BOtBorrar.Visible = False
        '
        'BOtActivar
        '
        Me.BOtActivar.ImageOptions.Image = CType(resources.GetObject("BOtActivar.ImageOptions.Image"), System.Drawing.Image)
        Me.BOtActivar.Location = New System.Drawing.Point(295, 5)
        Me.BOtActivar.Name = "BOtActivar"
        Me.BOtActivar.Size = New System.Drawing.Size(122, 39)
        Me.BOtActivar.TabIndex = 225
        Me.BOtActivar.Text = "Activar ordenes"
        '
        'BOtEditar
        '
        Me.BOtEditar.ImageOptions.Image = CType(resources.GetObject("BOtEditar.ImageOptions.Image"), System.Drawing.Image)
        Me.BOtEditar.Location = New System.Drawing.Point(595, 5)
        Me.BOtEditar.Name = "BOtEditar"
        Me.BOtEditar.Size = New System.Drawing.Size(80, 39)
        Me.BOtEditar.TabIndex = 228
        Me.BOtEditar.Text = "Editar"
        Me.BOtEditar.ToolTip = "Editar O.T. actual"
        Me.BOtEditar.Visible = False
        '
        'SimpleButton2
        '
        Me.SimpleButton2.ImageOptions.Image = My.Resources.Resources.moveup_16x16
        Me.SimpleButton2.Location = New System.Drawing.Point(9, 5)
        Me.SimpleButton2.Name = "SimpleButton2"
        Me.SimpleButton2.Size = New System.Drawing.Size(65, 39)
        Me.SimpleButton2.TabIndex = 222
        Me.SimpleButton2.Text = "Subir"
        Me.SimpleButton2.Visible = False
        '
        'BOtPasarProvisional
        '
        Me.BOtPasarProvisional.ImageOptions.Image = CType(resources.GetObject("BOtPasarProvisional.ImageOptions.Image"), System.Drawing.Image)
        Me.BOtPasarProvisional.Location = New System.Drawing.Point(463, 5)
        Me.BOtPasarProvisional.Name = "BOtPasarProvisional"
        Me.BOtPasarProvisional.Size = New System.Drawing.Size(126, 39)
        Me.BOtPasarProvisional.TabIndex = 227
        Me.BOtPasarProvisional.Text = "Pasar a provisional"
        Me.BOtPasarProvisional.ToolTip = "Pasar a provisional OO.TT. seleccionadas"
        Me.BOtPasarProvisional.Visible = False
        '
        'SimpleButton1
        '
        Me.SimpleButton1.ImageOptions.Image = My.Resources.Resources.movedown_16x16
        Me.SimpleButton1.Location = New System.Drawing.Point(80, 5)
        Me.SimpleButton1.Name = "SimpleButton1"
        Me.SimpleButton1.Size = New System.Drawing.Size(65, 39)
        Me.SimpleButton1.TabIndex = 223
        Me.SimpleButton1.Text = "Bajar"
        Me.SimpleButton1.Visible = False
        '
        'BOtMas
        '
        Me.BOtMas.Location = New System.Drawing.Point(427, 5)
        Me.BOtMas.Name = "BOtMas"
        Me.BOtMas.Size = New System.Drawing.Size(30, 39)
        Me.BOtMas.TabIndex = 226
        Me.BOtMas.Text = "+"
        Me.BOtMas.ToolTip = "Más opciones"
        '
        'BOTDefinitiva
        '
        Me.BOTDefinitiva.ImageOptions.Image = CType(resources.GetObject("BOTDefinitiva.ImageOptions.Image"), System.Drawing.Image)
        Me.BOTDefinitiva.Location = New System.Drawing.Point(163, 5)
        Me.BOTDefinitiva.Name = "BOTDefinitiva"
        Me.BOTDefinitiva.Size = New System.Drawing.Size(126, 39)
        Me.BOTDefinitiva.TabIndex = 219
        Me.BOTDefinitiva.Text = "Pasar a definitiva"
        '
        'GridOtDetalle
        '
        Me.GridOtDetalle.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridOtDetalle.Location = New System.Drawing.Point(0, 49)
        Me.GridOtDetalle.MainView = Me.GridView11
        Me.GridOtDetalle.Name = "GridOtDetalle"
        Me.GridOtDetalle.Size = New System.Drawing.Size(447, 498)
        Me.GridOtDetalle.TabIndex = 16
        Me.GridOtDetalle.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridView11})
        '
        'GridView11
        '
        Me.GridView11.GridControl = Me.GridOtDetalle
        Me.GridView11.Name = "GridView11"
        Me.GridView11.OptionsBehavior.AllowAddRows = DevExpress.Utils.DefaultBoolean.[False]
        Me.GridView11.OptionsBehavior.AllowDeleteRows = DevExpress.Utils.DefaultBoolean.[False]
        Me.GridView11.OptionsBehavior.Editable = False
        Me.GridView11.OptionsBehavior.[ReadOnly] = True
        Me.GridView11.OptionsSelection.MultiSelect = True
        Me.GridView11.OptionsView.ColumnAutoWidth = False
        Me.GridView11.OptionsView.ShowFooter = True
        Me.GridView11.VertScrollTipFieldName = "COD_FACTURA"
        '
        'PanelControl7
        '
        Me.PanelControl7.Controls.Add(Me.BDetalleOTcambiarOP)
        Me.PanelControl7.Controls.Add(Me.BDetalleOtQuitar)
        Me.PanelControl7.Controls.Add(Me.LOtDetalle)
        Me.PanelControl7.Controls.Add(Me.SimpleButton7)
        Me.PanelControl7.Controls.Add(Me.SimpleButton8)
        Me.PanelControl7.Controls.Add(Me.SimpleButton9)
        Me.PanelControl7.Controls.Add(Me.SimpleButton10)
        Me.PanelControl7.Controls.Add(Me.SimpleButton12)
        Me.PanelControl7.Controls.Add(Me.SimpleButton13)
        Me.PanelControl7.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelControl7.Location = New System.Drawing.Point(0, 0)
        Me.PanelControl7.Name = "PanelControl7"
        Me.PanelControl7.Size = New System.Drawing.Size(447, 49)
        Me.PanelControl7.TabIndex = 15
        '
        'BDetalleOTcambiarOP
        '
        Me.BDetalleOTcambiarOP.ImageOptions.Image = CType(resources.GetObject("BDetalleOTcambiarOP.ImageOptions.Image"), System.Drawing.Image)
        Me.BDetalleOTcambiarOP.Location = New System.Drawing.Point(179, 5)
        Me.BDetalleOTcambiarOP.Name = "BDetalleOTcambiarOP"
        Me.BDetalleOTcambiarOP.Size = New System.Drawing.Size(126, 39)
        Me.BDetalleOTcambiarOP.TabIndex = 232
        Me.BDetalleOTcambiarOP.Text = "Pasar a otra O.P."
        '
        'BDetalleOtQuitar
        '
        Me.BDetalleOtQuitar.ImageOptions.Image = CType(resources.GetObject("BDetalleOtQuitar.ImageOptions.Image"), System.Drawing.Image)
        Me.BDetalleOtQuitar.Location = New System.Drawing.Point(47, 5)
        Me.BDetalleOtQuitar.Name = "BDetalleOtQuitar"
        Me.BDetalleOtQuitar.Size = New System.Drawing.Size(126, 39)
        Me.BDetalleOtQuitar.TabIndex = 231
        Me.BDetalleOtQuitar.Text = "Quitar de la O.T."
        '
        'LOtDetalle
        '
        Me.LOtDetalle.Location = New System.Drawing.Point(11, 18)
        Me.LOtDetalle.Name = "LOtDetalle"
        Me.LOtDetalle.Size = New System.Drawing.Size(33, 13)
        Me.LOtDetalle.TabIndex = 230
        Me.LOtDetalle.Text = "Detalle"
        '
        'SimpleButton7
        '
        Me.SimpleButton7.ImageOptions.Image = CType(resources.GetObject("SimpleButton7.ImageOptions.Image"), System.Drawing.Image)
        Me.SimpleButton7.Location = New System.Drawing.Point(1134, 4)
        Me.SimpleButton7.Name = "SimpleButton7"
        Me.SimpleButton7.Size = New System.Drawing.Size(80, 39)
        Me.SimpleButton7.TabIndex = 229
        Me.SimpleButton7.Text = "Borrar"
        Me.SimpleButton7.ToolTip = "Borrar OO.TT. seleccionadas"
        Me.SimpleButton7.Visible = False
        '
        'SimpleButton8
        '
        Me.SimpleButton8.ImageOptions.Image = CType(resources.GetObject("SimpleButton8.ImageOptions.Image"), System.Drawing.Image)
        Me.SimpleButton8.Location = New System.Drawing.Point(1048, 4)
        Me.SimpleButton8.Name = "SimpleButton8"
        Me.SimpleButton8.Size = New System.Drawing.Size(80, 39)
        Me.SimpleButton8.TabIndex = 228
        Me.SimpleButton8.Text = "Editar"
        Me.SimpleButton8.ToolTip = "Editar O.T. actual"
        Me.SimpleButton8.Visible = False
        '
        'SimpleButton9
        '
        Me.SimpleButton9.ImageOptions.Image = CType(resources.GetObject("SimpleButton9.ImageOptions.Image"), System.Drawing.Image)
        Me.SimpleButton9.Location = New System.Drawing.Point(916, 4)
        Me.SimpleButton9.Name = "SimpleButton9"
        Me.SimpleButton9.Size = New System.Drawing.Size(126, 39)
        Me.SimpleButton9.TabIndex = 227
        Me.SimpleButton9.Text = "Pasar a provisional"
        Me.SimpleButton9.ToolTip = "Pasar a provisional OO.TT. seleccionadas"
        Me.SimpleButton9.Visible = False
        '
        'SimpleButton10
        '
        Me.SimpleButton10.Location = New System.Drawing.Point(880, 4)
        Me.SimpleButton10.Name = "SimpleButton10"
        Me.SimpleButton10.Size = New System.Drawing.Size(30, 39)
        Me.SimpleButton10.TabIndex = 226
        Me.SimpleButton10.Text = "+"
        Me.SimpleButton10.ToolTip = "Más opciones"
        '
        'SimpleButton12
        '
        Me.SimpleButton12.ImageOptions.Image = My.Resources.Resources.moveup_16x16
        Me.SimpleButton12.Location = New System.Drawing.Point(310, 5)
        Me.SimpleButton12.Name = "SimpleButton12"
        Me.SimpleButton12.Size = New System.Drawing.Size(65, 39)
        Me.SimpleButton12.TabIndex = 222
        Me.SimpleButton12.Text = "Subir"
        Me.SimpleButton12.Visible = False
        '
        'SimpleButton13
        '
        Me.SimpleButton13.ImageOptions.Image = My.Resources.Resources.movedown_16x16
        Me.SimpleButton13.Location = New System.Drawing.Point(381, 5)
        Me.SimpleButton13.Name = "SimpleButton13"
        Me.SimpleButton13.Size = New System.Drawing.Size(65, 39)
        Me.SimpleButton13.TabIndex = 223
        Me.SimpleButton13.Text = "Bajar"
        Me.SimpleButton13.Visible = False
        '
        'PanelControl2
        '
        Me.PanelControl2.Controls.Add(Me.BOtParte)
        Me.PanelControl2.Controls.Add(Me.SL_LineaProdOT)
        Me.PanelControl2.Controls.Add(Me.LabelControl8)
        Me.PanelControl2.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelControl2.Location = New System.Drawing.Point(3, 3)
        Me.PanelControl2.Name = "PanelControl2"
        Me.PanelControl2.Size = New System.Drawing.Size(1229, 49)
        Me.PanelControl2.TabIndex = 1
        '
        'BOtParte
        '
        Me.BOtParte.ImageOptions.Image = CType(resources.GetObject("BOtParte.ImageOptions.Image"), System.Drawing.Image)
        Me.BOtParte.Location = New System.Drawing.Point(139, 5)
        Me.BOtParte.Name = "BOtParte"
        Me.BOtParte.Size = New System.Drawing.Size(139, 39)
        Me.BOtParte.TabIndex = 224
        Me.BOtParte.Text = "Parte de producción"
        '
        'SL_LineaProdOT
        '
        Me.SL_LineaProdOT.Location = New System.Drawing.Point(14, 20)
        Me.SL_LineaProdOT.Name = "SL_LineaProdOT"
        Me.SL_LineaProdOT.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.SL_LineaProdOT.Properties.PopupView = Me.GridView10
        Me.SL_LineaProdOT.Size = New System.Drawing.Size(107, 20)
        Me.SL_LineaProdOT.TabIndex = 221
        Me.SL_LineaProdOT.Tag = "TIPO_ARTICULO"
        '
        'GridView10
        '
        Me.GridView10.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.RowFocus
        Me.GridView10.Name = "GridView10"
        Me.GridView10.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.GridView10.OptionsView.ShowGroupPanel = False
        '
        'LabelControl8
        '
        Me.LabelControl8.Location = New System.Drawing.Point(16, 5)
        Me.LabelControl8.Name = "LabelControl8"
        Me.LabelControl8.Size = New System.Drawing.Size(95, 13)
        Me.LabelControl8.TabIndex = 220
        Me.LabelControl8.Text = "Línea de producción"
        '
        'XtraTabPageObservaciones
        '
        Me.XtraTabPageObservaciones.Controls.Add(Me.TObservaciones)
        Me.XtraTabPageObservaciones.Name = "XtraTabPageObservaciones"
        Me.XtraTabPageObservaciones.Padding = New System.Windows.Forms.Padding(3)
        Me.XtraTabPageObservaciones.Size = New System.Drawing.Size(1235, 602)
        Me.XtraTabPageObservaciones.Text = "Observaciones"
        '
        'TObservaciones
        '
        Me.TObservaciones.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TObservaciones.Location = New System.Drawing.Point(3, 3)
        Me.TObservaciones.MenuManager = Me.BarManager1
        Me.TObservaciones.Name = "TObservaciones"
        Me.TObservaciones.Size = New System.Drawing.Size(1229, 596)
        Me.TObservaciones.TabIndex = 0
        '
        'XtraTabPageLog
        '
        Me.XtraTabPageLog.Controls.Add(Me.GridLog)
        Me.XtraTabPageLog.Controls.Add(Me.PanelLogTop)
        Me.XtraTabPageLog.Name = "XtraTabPageLog"
        Me.XtraTabPageLog.Padding = New System.Windows.Forms.Padding(3)
        Me.XtraTabPageLog.Size = New System.Drawing.Size(1235, 602)
        Me.XtraTabPageLog.Text = "Log"
        '
        'GridLog
        '
        Me.GridLog.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridLog.Location = New System.Drawing.Point(3, 83)
        Me.GridLog.MainView = Me.GridView2
        Me.GridLog.Name = "GridLog"
        Me.GridLog.Size = New System.Drawing.Size(1229, 516)
        Me.GridLog.TabIndex = 13
        Me.GridLog.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridView2})
        '
        'GridView2
        '
        Me.GridView2.GridControl = Me.GridLog
        Me.GridView2.Name = "GridView2"
        Me.GridView2.OptionsBehavior.AllowAddRows = DevExpress.Utils.DefaultBoolean.[False]
        Me.GridView2.OptionsBehavior.AllowDeleteRows = DevExpress.Utils.DefaultBoolean.[False]
        Me.GridView2.OptionsBehavior.Editable = False
        Me.GridView2.OptionsBehavior.[ReadOnly] = True
        Me.GridView2.OptionsSelection.MultiSelect = True
        Me.GridView2.OptionsView.ColumnAutoWidth = False
        Me.GridView2.OptionsView.ShowFooter = True
        Me.GridView2.VertScrollTipFieldName = "COD_FACTURA"
        '
        'PanelLogTop
        '
        Me.PanelLogTop.Controls.Add(Me.LUsuarioAnulacion)
        Me.PanelLogTop.Controls.Add(Me.LLUsuarioAnulacion)
        Me.PanelLogTop.Controls.Add(Me.LFechaAnulacion)
        Me.PanelLogTop.Controls.Add(Me.LLFechaAnulacion)
        Me.PanelLogTop.Controls.Add(Me.LUsuarioModifica)
        Me.PanelLogTop.Controls.Add(Me.LLUsuarioModifica)
        Me.PanelLogTop.Controls.Add(Me.LFechaModifica)
        Me.PanelLogTop.Controls.Add(Me.LLfechaModifica)
        Me.PanelLogTop.Controls.Add(Me.LUsuarioCrea)
        Me.PanelLogTop.Controls.Add(Me.LLUsuarioCrea)
        Me.PanelLogTop.Controls.Add(Me.LFechaCrea)
        Me.PanelLogTop.Controls.Add(Me.LLFechaCrea)
        Me.PanelLogTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelLogTop.Location = New System.Drawing.Point(3, 3)
        Me.PanelLogTop.Name = "PanelLogTop"
        Me.PanelLogTop.Size = New System.Drawing.Size(1229, 80)
        Me.PanelLogTop.TabIndex = 0
        '
        'LUsuarioAnulacion
        '
        Me.LUsuarioAnulacion.Location = New System.Drawing.Point(603, 45)
        Me.LUsuarioAnulacion.Name = "LUsuarioAnulacion"
        Me.LUsuarioAnulacion.Size = New System.Drawing.Size(12, 13)
        Me.LUsuarioAnulacion.TabIndex = 11
        Me.LUsuarioAnulacion.Text = "..."
        '
        'LLUsuarioAnulacion
        '
        Me.LLUsuarioAnulacion.Location = New System.Drawing.Point(492, 45)
        Me.LLUsuarioAnulacion.Name = "LLUsuarioAnulacion"
        Me.LLUsuarioAnulacion.Size = New System.Drawing.Size(84, 13)
        Me.LLUsuarioAnulacion.TabIndex = 10
        Me.LLUsuarioAnulacion.Text = "Usuario anulación"
        '
        'LFechaAnulacion
        '
        Me.LFechaAnulacion.Location = New System.Drawing.Point(603, 16)
        Me.LFechaAnulacion.Name = "LFechaAnulacion"
        Me.LFechaAnulacion.Size = New System.Drawing.Size(12, 13)
        Me.LFechaAnulacion.TabIndex = 9
        Me.LFechaAnulacion.Text = "..."
        '
        'LLFechaAnulacion
        '
        Me.LLFechaAnulacion.Location = New System.Drawing.Point(492, 16)
        Me.LLFechaAnulacion.Name = "LLFechaAnulacion"
        Me.LLFechaAnulacion.Size = New System.Drawing.Size(77, 13)
        Me.LLFechaAnulacion.TabIndex = 8
        Me.LLFechaAnulacion.Text = "Fecha anulación"
        '
        'LUsuarioModifica
        '
        Me.LUsuarioModifica.Location = New System.Drawing.Point(363, 45)
        Me.LUsuarioModifica.Name = "LUsuarioModifica"
        Me.LUsuarioModifica.Size = New System.Drawing.Size(12, 13)
        Me.LUsuarioModifica.TabIndex = 7
        Me.LUsuarioModifica.Text = "..."
        '
        'LLUsuarioModifica
        '
        Me.LLUsuarioModifica.Location = New System.Drawing.Point(252, 45)
        Me.LLUsuarioModifica.Name = "LLUsuarioModifica"
        Me.LLUsuarioModifica.Size = New System.Drawing.Size(97, 13)
        Me.LLUsuarioModifica.TabIndex = 6
        Me.LLUsuarioModifica.Text = "Usuario modificación"
        '
        'LFechaModifica
        '
        Me.LFechaModifica.Location = New System.Drawing.Point(363, 16)
        Me.LFechaModifica.Name = "LFechaModifica"
        Me.LFechaModifica.Size = New System.Drawing.Size(12, 13)
        Me.LFechaModifica.TabIndex = 5
        Me.LFechaModifica.Text = "..."
        '
        'LLfechaModifica
        '
        Me.LLfechaModifica.Location = New System.Drawing.Point(252, 16)
        Me.LLfechaModifica.Name = "LLfechaModifica"
        Me.LLfechaModifica.Size = New System.Drawing.Size(90, 13)
        Me.LLfechaModifica.TabIndex = 4
        Me.LLfechaModifica.Text = "Última modificación"
        '
        'LUsuarioCrea
        '
        Me.LUsuarioCrea.Location = New System.Drawing.Point(106, 45)
        Me.LUsuarioCrea.Name = "LUsuarioCrea"
        Me.LUsuarioCrea.Size = New System.Drawing.Size(12, 13)
        Me.LUsuarioCrea.TabIndex = 3
        Me.LUsuarioCrea.Text = "..."
        '
        'LLUsuarioCrea
        '
        Me.LLUsuarioCrea.Location = New System.Drawing.Point(18, 45)
        Me.LLUsuarioCrea.Name = "LLUsuarioCrea"
        Me.LLUsuarioCrea.Size = New System.Drawing.Size(79, 13)
        Me.LLUsuarioCrea.TabIndex = 2
        Me.LLUsuarioCrea.Text = "Usuario creación"
        '
        'LFechaCrea
        '
        Me.LFechaCrea.Location = New System.Drawing.Point(106, 16)
        Me.LFechaCrea.Name = "LFechaCrea"
        Me.LFechaCrea.Size = New System.Drawing.Size(12, 13)
        Me.LFechaCrea.TabIndex = 1
        Me.LFechaCrea.Text = "..."
        '
        'LLFechaCrea
        '
        Me.LLFechaCrea.Location = New System.Drawing.Point(18, 16)
        Me.LLFechaCrea.Name = "LLFechaCrea"
        Me.LLFechaCrea.Size = New System.Drawing.Size(72, 13)
        Me.LLFechaCrea.TabIndex = 0
        Me.LLFechaCrea.Text = "Fecha creación"
        '
        'PanelControl1
        '
        Me.PanelControl1.Controls.Add(Me.SL_TurnoProd)
        Me.PanelControl1.Controls.Add(Me.LabelControl7)
        Me.PanelControl1.Controls.Add(Me.SL_ZonaProd)
        Me.PanelControl1.Controls.Add(Me.LabelControl6)
        Me.PanelControl1.Controls.Add(Me.LFechaExpedicion)
        Me.PanelControl1.Controls.Add(Me.LabelControl2)
        Me.PanelControl1.Controls.Add(Me.CoEstado)
        Me.PanelControl1.Controls.Add(Me.LabelControl1)
        Me.PanelControl1.Controls.Add(Me.TNombre)
        Me.PanelControl1.Controls.Add(Me.LNombre)
        Me.PanelControl1.Controls.Add(Me.TFecha)
        Me.PanelControl1.Controls.Add(Me.LFecha)
        Me.PanelControl1.Controls.Add(Me.LOrdenProd)
        Me.PanelControl1.Controls.Add(Me.LLOrdenProd)
        Me.PanelControl1.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelControl1.Location = New System.Drawing.Point(0, 45)
        Me.PanelControl1.Name = "PanelControl1"
        Me.PanelControl1.Size = New System.Drawing.Size(1237, 67)
        Me.PanelControl1.TabIndex = 5
        '
        'SL_TurnoProd
        '
        Me.SL_TurnoProd.Location = New System.Drawing.Point(749, 35)
        Me.SL_TurnoProd.Name = "SL_TurnoProd"
        Me.SL_TurnoProd.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.SL_TurnoProd.Properties.PopupView = Me.GridView7
        Me.SL_TurnoProd.Size = New System.Drawing.Size(188, 20)
        Me.SL_TurnoProd.TabIndex = 214
        Me.SL_TurnoProd.Tag = "TIPO_ARTICULO"
        '
        'GridView7
        '
        Me.GridView7.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.RowFocus
        Me.GridView7.Name = "GridView7"
        Me.GridView7.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.GridView7.OptionsView.ShowGroupPanel = False
        '
        'LabelControl7
        '
        Me.LabelControl7.Location = New System.Drawing.Point(706, 38)
        Me.LabelControl7.Name = "LabelControl7"
        Me.LabelControl7.Size = New System.Drawing.Size(28, 13)
        Me.LabelControl7.TabIndex = 213
        Me.LabelControl7.Text = "Turno"
        '
        'SL_ZonaProd
        '
        Me.SL_ZonaProd.Location = New System.Drawing.Point(504, 35)
        Me.SL_ZonaProd.Name = "SL_ZonaProd"
        Me.SL_ZonaProd.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.SL_ZonaProd.Properties.PopupView = Me.GridView6
        Me.SL_ZonaProd.Size = New System.Drawing.Size(188, 20)
        Me.SL_ZonaProd.TabIndex = 212
        Me.SL_ZonaProd.Tag = "TIPO_ARTICULO"
        '
        'GridView6
        '
        Me.GridView6.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.RowFocus
        Me.GridView6.Name = "GridView6"
        Me.GridView6.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.GridView6.OptionsView.ShowGroupPanel = False
        '
        'LabelControl6
        '
        Me.LabelControl6.Location = New System.Drawing.Point(461, 38)
        Me.LabelControl6.Name = "LabelControl6"
        Me.LabelControl6.Size = New System.Drawing.Size(24, 13)
        Me.LabelControl6.TabIndex = 13
        Me.LabelControl6.Text = "Zona"
        '
        'LFechaExpedicion
        '
        Me.LFechaExpedicion.Location = New System.Drawing.Point(311, 38)
        Me.LFechaExpedicion.Name = "LFechaExpedicion"
        Me.LFechaExpedicion.Size = New System.Drawing.Size(8, 13)
        Me.LFechaExpedicion.TabIndex = 12
        Me.LFechaExpedicion.Text = ".."
        '
        'LabelControl2
        '
        Me.LabelControl2.Location = New System.Drawing.Point(179, 38)
        Me.LabelControl2.Name = "LabelControl2"
        Me.LabelControl2.Size = New System.Drawing.Size(103, 13)
        Me.LabelControl2.TabIndex = 11
        Me.LabelControl2.Text = "Fechas de expedición"
        '
        'CoEstado
        '
        Me.CoEstado.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CoEstado.Location = New System.Drawing.Point(1105, 6)
        Me.CoEstado.MenuManager = Me.BarManager1
        Me.CoEstado.Name = "CoEstado"
        Me.CoEstado.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.CoEstado.Properties.[ReadOnly] = True
        Me.CoEstado.Size = New System.Drawing.Size(120, 20)
        Me.CoEstado.TabIndex = 10
        '
        'LabelControl1
        '
        Me.LabelControl1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelControl1.Location = New System.Drawing.Point(1066, 10)
        Me.LabelControl1.Name = "LabelControl1"
        Me.LabelControl1.Size = New System.Drawing.Size(33, 13)
        Me.LabelControl1.TabIndex = 6
        Me.LabelControl1.Text = "Estado"
        '
        'TNombre
        '
        Me.TNombre.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TNombre.Location = New System.Drawing.Point(504, 7)
        Me.TNombre.MenuManager = Me.BarManager1
        Me.TNombre.Name = "TNombre"
        Me.TNombre.Size = New System.Drawing.Size(542, 20)
        Me.TNombre.TabIndex = 5
        '
        'LNombre
        '
        Me.LNombre.Location = New System.Drawing.Point(461, 10)
        Me.LNombre.Name = "LNombre"
        Me.LNombre.Size = New System.Drawing.Size(37, 13)
        Me.LNombre.TabIndex = 4
        Me.LNombre.Text = "Nombre"
        '
        'TFecha
        '
        Me.TFecha.Location = New System.Drawing.Point(311, 7)
        Me.TFecha.MenuManager = Me.BarManager1
        Me.TFecha.Name = "TFecha"
        Me.TFecha.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.TFecha.Size = New System.Drawing.Size(135, 20)
        Me.TFecha.TabIndex = 3
        '
        'LFecha
        '
        Me.LFecha.Location = New System.Drawing.Point(179, 10)
        Me.LFecha.Name = "LFecha"
        Me.LFecha.Size = New System.Drawing.Size(126, 13)
        Me.LFecha.TabIndex = 2
        Me.LFecha.Text = "Fecha producción prevista"
        '
        'LOrdenProd
        '
        Me.LOrdenProd.Appearance.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.LOrdenProd.Appearance.Options.UseFont = True
        Me.LOrdenProd.Location = New System.Drawing.Point(65, 7)
        Me.LOrdenProd.Name = "LOrdenProd"
        Me.LOrdenProd.Size = New System.Drawing.Size(50, 19)
        Me.LOrdenProd.TabIndex = 1
        Me.LOrdenProd.Text = "12345"
        '
        'LLOrdenProd
        '
        Me.LLOrdenProd.Location = New System.Drawing.Point(12, 10)
        Me.LLOrdenProd.Name = "LLOrdenProd"
        Me.LLOrdenProd.Size = New System.Drawing.Size(43, 13)
        Me.LLOrdenProd.TabIndex = 0
        Me.LLOrdenProd.Text = "Nº orden"
        '
        'BarEditItem1
        '
        Me.BarEditItem1.Caption = "BarEditItem1"
        Me.BarEditItem1.Edit = Me.RepositoryItemComboBox1
        Me.BarEditItem1.Id = 12
        Me.BarEditItem1.Name = "BarEditItem1"
        '
        'LabelControl9
        '
        Me.LabelControl9.Location = New System.Drawing.Point(388, 5)
        Me.LabelControl9.Name = "LabelControl9"
        Me.LabelControl9.Size = New System.Drawing.Size(77, 13)
        Me.LabelControl9.TabIndex = 225
        Me.LabelControl9.Text = "Mín. cambio ref."
        '
        'TMinutosCambioRef
        '
        Me.TMinutosCambioRef.Location = New System.Drawing.Point(402, 20)
        Me.TMinutosCambioRef.MenuManager = Me.BarManager1
        Me.TMinutosCambioRef.Name = "TMinutosCambioRef"
        Me.TMinutosCambioRef.Size = New System.Drawing.Size(62, 20)
        Me.TMinutosCambioRef.TabIndex = 226
        '
        'FOrdenCorte
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1237, 761)
        Me.Controls.Add(Me.XtraTabControl1)
        Me.Controls.Add(Me.PanelControl1)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.KeyPreview = True
        Me.Name = "FOrdenCorte"
        Me.Text = "Orden de producción de corte"
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemComboBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.XtraTabControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.XtraTabControl1.ResumeLayout(False)
        Me.XtraTabPageRefeAProducir.ResumeLayout(False)
        CType(Me.GridLineas, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PanelRefTop, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelRefTop.ResumeLayout(False)
        Me.XtraTabPageResumen.ResumeLayout(False)
        CType(Me.GridResumen, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PanelControl4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelControl4.ResumeLayout(False)
        CType(Me.ChAgruparPorOP.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ChAgruparPorEstado.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ChAgruparPorOT.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ChAgruparPorFechaEntrega.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ChAgruparPorOrigen.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ChAgruparPorLineaProd.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ChAgruparPorArticulo.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ChAgruparPorCentro.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ChAgruparPorCliente.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ChAgruparPorTipoCliente.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ChAgruparPorFechaProd.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.XtraTabPageOrdenCentros.ResumeLayout(False)
        CType(Me.GridOpOrden, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PanelControl3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelControl3.ResumeLayout(False)
        CType(Me.RadioGroupOrden.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.XtraTabPageRecursos.ResumeLayout(False)
        CType(Me.GridTiempos, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PanelControl5, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelControl5.ResumeLayout(False)
        Me.PanelControl5.PerformLayout()
        CType(Me.TDescansos.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.THoraInicio.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SL_LineaProd.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView8, System.ComponentModel.ISupportInitialize).EndInit()
        Me.XtraTabPageOTs.ResumeLayout(False)
        CType(Me.SplitC_OT.Panel1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitC_OT.Panel1.ResumeLayout(False)
        CType(Me.SplitC_OT.Panel2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitC_OT.Panel2.ResumeLayout(False)
        CType(Me.SplitC_OT, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitC_OT.ResumeLayout(False)
        CType(Me.GridOTs, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PanelControl6, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelControl6.ResumeLayout(False)
        CType(Me.GridOtDetalle, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PanelControl7, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelControl7.ResumeLayout(False)
        Me.PanelControl7.PerformLayout()
        CType(Me.PanelControl2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelControl2.ResumeLayout(False)
        Me.PanelControl2.PerformLayout()
        CType(Me.SL_LineaProdOT.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView10, System.ComponentModel.ISupportInitialize).EndInit()
        Me.XtraTabPageObservaciones.ResumeLayout(False)
        CType(Me.TObservaciones.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.XtraTabPageLog.ResumeLayout(False)
        CType(Me.GridLog, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PanelLogTop, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelLogTop.ResumeLayout(False)
        Me.PanelLogTop.PerformLayout()
        CType(Me.PanelControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelControl1.ResumeLayout(False)
        Me.PanelControl1.PerformLayout()
        CType(Me.SL_TurnoProd.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SL_ZonaProd.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CoEstado.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TNombre.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TFecha.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TMinutosCambioRef.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class

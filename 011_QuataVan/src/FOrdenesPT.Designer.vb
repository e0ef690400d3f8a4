<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FOrdenesPT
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FOrdenesPT))
        Me.barManager1 = New DevExpress.XtraBars.BarManager(Me.components)
        Me.bar1 = New DevExpress.XtraBars.Bar()
        Me.bar2 = New DevExpress.XtraBars.Bar()
        Me.BBI_RehacerLista = New DevExpress.XtraBars.BarButtonItem()
        Me.BSI_Actual = New DevExpress.XtraBars.BarSubItem()
        Me.BBI_EditarDetalle = New DevExpress.XtraBars.BarButtonItem()
        Me.BBI_BorrarDetalle = New DevExpress.XtraBars.BarButtonItem()
        Me.BBI_Duplicar = New DevExpress.XtraBars.BarButtonItem()
        Me.BBI_ActualDividir = New DevExpress.XtraBars.BarButtonItem()
        Me.BBI_EditarOrdenProd = New DevExpress.XtraBars.BarButtonItem()
        Me.BSI_Seleccion = New DevExpress.XtraBars.BarSubItem()
        Me.BBI_SeleccionaAsignarLineaProd = New DevExpress.XtraBars.BarButtonItem()
        Me.BBI_AsignarRecursos = New DevExpress.XtraBars.BarButtonItem()
        Me.BBI_MoverDeOrdenP = New DevExpress.XtraBars.BarButtonItem()
        Me.BBI_BorrarSeleccion = New DevExpress.XtraBars.BarButtonItem()
        Me.BBI_Importar = New DevExpress.XtraBars.BarButtonItem()
        Me.BBI_Cerrar = New DevExpress.XtraBars.BarButtonItem()
        Me.bar3 = New DevExpress.XtraBars.Bar()
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        Me.PanelTop = New DevExpress.XtraEditors.PanelControl()
        Me.GrSeleccion = New DevExpress.XtraEditors.GroupControl()
        Me.LSeleccionBarquetas = New DevExpress.XtraEditors.LabelControl()
        Me.LSeleccionCajas = New DevExpress.XtraEditors.LabelControl()
        Me.LSeleccionPales = New DevExpress.XtraEditors.LabelControl()
        Me.LSeleccionNumero = New DevExpress.XtraEditors.LabelControl()
        Me.GrLinea = New DevExpress.XtraEditors.GroupControl()
        Me.TLineaProd = New DevExpress.XtraEditors.ButtonEdit()
        Me.GrEstados = New DevExpress.XtraEditors.GroupControl()
        Me.PanelEstados = New DevExpress.XtraEditors.PanelControl()
        Me.ChEstadoPendiente = New DevExpress.XtraEditors.CheckEdit()
        Me.ChEstadoOT_Definitiva = New DevExpress.XtraEditors.CheckEdit()
        Me.ChEstadoAsignado_OP = New DevExpress.XtraEditors.CheckEdit()
        Me.ChEstadoOT_Finalizada = New DevExpress.XtraEditors.CheckEdit()
        Me.ChEstadoOT_Provisional = New DevExpress.XtraEditors.CheckEdit()
        Me.ChEstadoOT_Activa = New DevExpress.XtraEditors.CheckEdit()
        Me.ChEstadoTodos = New DevExpress.XtraEditors.CheckEdit()
        Me.GrOrigenDato = New DevExpress.XtraEditors.GroupControl()
        Me.TFechaPrevision = New DevExpress.XtraEditors.ButtonEdit()
        Me.LFechaPrevision = New DevExpress.XtraEditors.LabelControl()
        Me.ChOrigenPedido = New DevExpress.XtraEditors.CheckEdit()
        Me.ChOrigenPrevision = New DevExpress.XtraEditors.CheckEdit()
        Me.GrCliente = New DevExpress.XtraEditors.GroupControl()
        Me.ChOmitirCero = New DevExpress.XtraEditors.CheckEdit()
        Me.TTipoCliente = New DevExpress.XtraEditors.ButtonEdit()
        Me.LTipoCliente = New DevExpress.XtraEditors.LabelControl()
        Me.TCentro = New DevExpress.XtraEditors.ButtonEdit()
        Me.LCentro = New DevExpress.XtraEditors.LabelControl()
        Me.TCliente = New DevExpress.XtraEditors.ButtonEdit()
        Me.LCliente = New DevExpress.XtraEditors.LabelControl()
        Me.GrArticulo = New DevExpress.XtraEditors.GroupControl()
        Me.TFamilia = New DevExpress.XtraEditors.ButtonEdit()
        Me.LFamilia = New DevExpress.XtraEditors.LabelControl()
        Me.TTipoArticulo = New DevExpress.XtraEditors.ButtonEdit()
        Me.LTipoArticulo = New DevExpress.XtraEditors.LabelControl()
        Me.TClase = New DevExpress.XtraEditors.ButtonEdit()
        Me.LClase = New DevExpress.XtraEditors.LabelControl()
        Me.TArticulo = New DevExpress.XtraEditors.ButtonEdit()
        Me.LArticulo = New DevExpress.XtraEditors.LabelControl()
        Me.GrFecha = New StrDX.GroupControlFechas()
        Me.GridDetalle = New DevExpress.XtraGrid.GridControl()
        Me.GridView1 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.PanelControl1 = New DevExpress.XtraEditors.PanelControl()
        Me.XtraTabC = New DevExpress.XtraTab.XtraTabControl()
        Me.XtraTabPageDetalle = New DevExpress.XtraTab.XtraTabPage()
        Me.XtraTabPageAgrupado = New DevExpress.XtraTab.XtraTabPage()
        Me.GridAgrupa = New DevExpress.XtraGrid.GridControl()
        Me.GridView3 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.PanelGrupoTop = New DevExpress.XtraEditors.PanelControl()
        Me.ChAgruparPorEstado = New DevExpress.XtraEditors.CheckEdit()
        Me.ChAgruparPorOT = New DevExpress.XtraEditors.CheckEdit()
        Me.ChAgruparPorFechaEntrega = New DevExpress.XtraEditors.CheckEdit()
        Me.ChAgruparPorOrigen = New DevExpress.XtraEditors.CheckEdit()
        Me.ChAgruparPorOP = New DevExpress.XtraEditors.CheckEdit()
        Me.ChAgruparPorLineaProd = New DevExpress.XtraEditors.CheckEdit()
        Me.ChAgruparPorArticulo = New DevExpress.XtraEditors.CheckEdit()
        Me.ChAgruparPorCentro = New DevExpress.XtraEditors.CheckEdit()
        Me.ChAgruparPorCliente = New DevExpress.XtraEditors.CheckEdit()
        Me.ChAgruparPorTipoCliente = New DevExpress.XtraEditors.CheckEdit()
        Me.ChAgruparPorFechaProd = New DevExpress.XtraEditors.CheckEdit()
        CType(Me.barManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PanelTop, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelTop.SuspendLayout()
        CType(Me.GrSeleccion, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GrSeleccion.SuspendLayout()
        CType(Me.GrLinea, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GrLinea.SuspendLayout()
        CType(Me.TLineaProd.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GrEstados, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GrEstados.SuspendLayout()
        CType(Me.PanelEstados, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelEstados.SuspendLayout()
        CType(Me.ChEstadoPendiente.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ChEstadoOT_Definitiva.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ChEstadoAsignado_OP.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ChEstadoOT_Finalizada.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ChEstadoOT_Provisional.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ChEstadoOT_Activa.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ChEstadoTodos.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GrOrigenDato, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GrOrigenDato.SuspendLayout()
        CType(Me.TFechaPrevision.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ChOrigenPedido.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ChOrigenPrevision.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GrCliente, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GrCliente.SuspendLayout()
        CType(Me.ChOmitirCero.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TTipoCliente.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TCentro.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TCliente.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GrArticulo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GrArticulo.SuspendLayout()
        CType(Me.TFamilia.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TTipoArticulo.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TClase.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TArticulo.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridDetalle, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PanelControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.XtraTabC, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.XtraTabC.SuspendLayout()
        Me.XtraTabPageDetalle.SuspendLayout()
        Me.XtraTabPageAgrupado.SuspendLayout()
        CType(Me.GridAgrupa, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PanelGrupoTop, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelGrupoTop.SuspendLayout()
        CType(Me.ChAgruparPorEstado.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ChAgruparPorOT.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ChAgruparPorFechaEntrega.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ChAgruparPorOrigen.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ChAgruparPorOP.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ChAgruparPorLineaProd.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ChAgruparPorArticulo.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ChAgruparPorCentro.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ChAgruparPorCliente.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ChAgruparPorTipoCliente.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ChAgruparPorFechaProd.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'barManager1
        '
        Me.barManager1.Bars.AddRange(New DevExpress.XtraBars.Bar() {Me.bar1, Me.bar2, Me.bar3})
        Me.barManager1.DockControls.Add(Me.barDockControlTop)
        Me.barManager1.DockControls.Add(Me.barDockControlBottom)
        Me.barManager1.DockControls.Add(Me.barDockControlLeft)
        Me.barManager1.DockControls.Add(Me.barDockControlRight)
        Me.barManager1.Form = Me
        Me.barManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.BBI_RehacerLista, Me.BBI_Cerrar, Me.BBI_Importar, Me.BSI_Actual, Me.BBI_EditarDetalle, Me.BBI_BorrarDetalle, Me.BSI_Seleccion, Me.BBI_SeleccionaAsignarLineaProd, Me.BBI_AsignarRecursos, Me.BBI_MoverDeOrdenP, Me.BBI_BorrarSeleccion, Me.BBI_Duplicar, Me.BBI_ActualDividir, Me.BBI_EditarOrdenProd})
        Me.barManager1.MainMenu = Me.bar2
        Me.barManager1.MaxItemId = 15
        Me.barManager1.StatusBar = Me.bar3
        '
        'bar1
        '
        Me.bar1.BarName = "Tools"
        Me.bar1.DockCol = 0
        Me.bar1.DockRow = 1
        Me.bar1.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.bar1.Text = "Tools"
        '
        'bar2
        '
        Me.bar2.BarName = "Main menu"
        Me.bar2.DockCol = 0
        Me.bar2.DockRow = 0
        Me.bar2.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.bar2.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.BBI_RehacerLista), New DevExpress.XtraBars.LinkPersistInfo(Me.BSI_Actual, True), New DevExpress.XtraBars.LinkPersistInfo(Me.BSI_Seleccion, True), New DevExpress.XtraBars.LinkPersistInfo(Me.BBI_Importar, True), New DevExpress.XtraBars.LinkPersistInfo(Me.BBI_Cerrar, True)})
        Me.bar2.OptionsBar.MultiLine = True
        Me.bar2.OptionsBar.UseWholeRow = True
        Me.bar2.Text = "Main menu"
        '
        'BBI_RehacerLista
        '
        Me.BBI_RehacerLista.Caption = "(F5) Rehacer lista"
        Me.BBI_RehacerLista.Id = 0
        Me.BBI_RehacerLista.ImageOptions.Image = CType(resources.GetObject("BBI_RehacerLista.ImageOptions.Image"), System.Drawing.Image)
        Me.BBI_RehacerLista.ImageOptions.LargeImage = CType(resources.GetObject("BBI_RehacerLista.ImageOptions.LargeImage"), System.Drawing.Image)
        Me.BBI_RehacerLista.Name = "BBI_RehacerLista"
        Me.BBI_RehacerLista.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        '
        'BSI_Actual
        '
        Me.BSI_Actual.Caption = "Actual"
        Me.BSI_Actual.Id = 4
        Me.BSI_Actual.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.BBI_EditarDetalle), New DevExpress.XtraBars.LinkPersistInfo(Me.BBI_BorrarDetalle), New DevExpress.XtraBars.LinkPersistInfo(Me.BBI_Duplicar, True), New DevExpress.XtraBars.LinkPersistInfo(Me.BBI_ActualDividir, True), New DevExpress.XtraBars.LinkPersistInfo(Me.BBI_EditarOrdenProd, True)})
        Me.BSI_Actual.Name = "BSI_Actual"
        '
        'BBI_EditarDetalle
        '
        Me.BBI_EditarDetalle.Caption = "Editar detalle"
        Me.BBI_EditarDetalle.Id = 5
        Me.BBI_EditarDetalle.ImageOptions.Image = CType(resources.GetObject("BBI_EditarDetalle.ImageOptions.Image"), System.Drawing.Image)
        Me.BBI_EditarDetalle.ImageOptions.LargeImage = CType(resources.GetObject("BBI_EditarDetalle.ImageOptions.LargeImage"), System.Drawing.Image)
        Me.BBI_EditarDetalle.Name = "BBI_EditarDetalle"
        '
        'BBI_BorrarDetalle
        '
        Me.BBI_BorrarDetalle.Caption = "Borrar detalle"
        Me.BBI_BorrarDetalle.Id = 6
        Me.BBI_BorrarDetalle.ImageOptions.Image = My.Resources.Resources.delete_16x16
        Me.BBI_BorrarDetalle.Name = "BBI_BorrarDetalle"
        '
        'BBI_Duplicar
        '
        Me.BBI_Duplicar.Caption = "Duplicar"
        Me.BBI_Duplicar.Id = 12
        Me.BBI_Duplicar.Name = "BBI_Duplicar"
        '
        'BBI_ActualDividir
        '
        Me.BBI_ActualDividir.Caption = "Dividir"
        Me.BBI_ActualDividir.Id = 13
        Me.BBI_ActualDividir.Name = "BBI_ActualDividir"
        '
        'BBI_EditarOrdenProd
        '
        Me.BBI_EditarOrdenProd.Caption = "Editar orden de producción"
        Me.BBI_EditarOrdenProd.Id = 14
        Me.BBI_EditarOrdenProd.Name = "BBI_EditarOrdenProd"
        '
        'BSI_Seleccion
        '
        Me.BSI_Seleccion.Caption = "Selección"
        Me.BSI_Seleccion.Id = 7
        Me.BSI_Seleccion.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.BBI_SeleccionaAsignarLineaProd), New DevExpress.XtraBars.LinkPersistInfo(Me.BBI_AsignarRecursos), New DevExpress.XtraBars.LinkPersistInfo(Me.BBI_MoverDeOrdenP, True), New DevExpress.XtraBars.LinkPersistInfo(Me.BBI_BorrarSeleccion, True)})
        Me.BSI_Seleccion.Name = "BSI_Seleccion"
        '
        'BBI_SeleccionaAsignarLineaProd
        '
        Me.BBI_SeleccionaAsignarLineaProd.Caption = "Asignar línea de producción"
        Me.BBI_SeleccionaAsignarLineaProd.Id = 8
        Me.BBI_SeleccionaAsignarLineaProd.Name = "BBI_SeleccionaAsignarLineaProd"
        '
        'BBI_AsignarRecursos
        '
        Me.BBI_AsignarRecursos.Caption = "Asignar recursos"
        Me.BBI_AsignarRecursos.Id = 9
        Me.BBI_AsignarRecursos.Name = "BBI_AsignarRecursos"
        '
        'BBI_MoverDeOrdenP
        '
        Me.BBI_MoverDeOrdenP.Caption = "Mover a otra orden de producción"
        Me.BBI_MoverDeOrdenP.Id = 10
        Me.BBI_MoverDeOrdenP.Name = "BBI_MoverDeOrdenP"
        '
        'BBI_BorrarSeleccion
        '
        Me.BBI_BorrarSeleccion.Caption = "Borrar"
        Me.BBI_BorrarSeleccion.Id = 11
        Me.BBI_BorrarSeleccion.Name = "BBI_BorrarSeleccion"
        '
        'BBI_Importar
        '
        Me.BBI_Importar.Caption = "Importar previsiones y pedidos"
        Me.BBI_Importar.Id = 2
        Me.BBI_Importar.ImageOptions.Image = CType(resources.GetObject("BBI_Importar.ImageOptions.Image"), System.Drawing.Image)
        Me.BBI_Importar.ImageOptions.LargeImage = CType(resources.GetObject("BBI_Importar.ImageOptions.LargeImage"), System.Drawing.Image)
        Me.BBI_Importar.Name = "BBI_Importar"
        Me.BBI_Importar.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        '
        'BBI_Cerrar
        '
        Me.BBI_Cerrar.Caption = "Cerrar"
        Me.BBI_Cerrar.Id = 1
        Me.BBI_Cerrar.ImageOptions.Image = CType(resources.GetObject("BBI_Cerrar.ImageOptions.Image"), System.Drawing.Image)
        Me.BBI_Cerrar.ImageOptions.LargeImage = CType(resources.GetObject("BBI_Cerrar.ImageOptions.LargeImage"), System.Drawing.Image)
        Me.BBI_Cerrar.Name = "BBI_Cerrar"
        Me.BBI_Cerrar.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        '
        'bar3
        '
        Me.bar3.BarName = "Status bar"
        Me.bar3.CanDockStyle = DevExpress.XtraBars.BarCanDockStyle.Bottom
        Me.bar3.DockCol = 0
        Me.bar3.DockRow = 0
        Me.bar3.DockStyle = DevExpress.XtraBars.BarDockStyle.Bottom
        Me.bar3.OptionsBar.AllowQuickCustomization = False
        Me.bar3.OptionsBar.DrawDragBorder = False
        Me.bar3.OptionsBar.UseWholeRow = True
        Me.bar3.Text = "Status bar"
        '
        'barDockControlTop
        '
        Me.barDockControlTop.CausesValidation = False
        Me.barDockControlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.barDockControlTop.Location = New System.Drawing.Point(0, 0)
        Me.barDockControlTop.Manager = Me.barManager1
        Me.barDockControlTop.Size = New System.Drawing.Size(1318, 45)
        '
        'barDockControlBottom
        '
        Me.barDockControlBottom.CausesValidation = False
        Me.barDockControlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.barDockControlBottom.Location = New System.Drawing.Point(0, 503)
        Me.barDockControlBottom.Manager = Me.barManager1
        Me.barDockControlBottom.Size = New System.Drawing.Size(1318, 20)
        '
        'barDockControlLeft
        '
        Me.barDockControlLeft.CausesValidation = False
        Me.barDockControlLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.barDockControlLeft.Location = New System.Drawing.Point(0, 45)
        Me.barDockControlLeft.Manager = Me.barManager1
        Me.barDockControlLeft.Size = New System.Drawing.Size(0, 458)
        '
        'barDockControlRight
        '
        Me.barDockControlRight.CausesValidation = False
        Me.barDockControlRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.barDockControlRight.Location = New System.Drawing.Point(1318, 45)
        Me.barDockControlRight.Manager = Me.barManager1
        Me.barDockControlRight.Size = New System.Drawing.Size(0, 458)
        '
        'PanelTop
        '
        Me.PanelTop.Controls.Add(Me.GrSeleccion)
        Me.PanelTop.Controls.Add(Me.GrLinea)
        Me.PanelTop.Controls.Add(Me.GrEstados)
        Me.PanelTop.Controls.Add(Me.GrOrigenDato)
        Me.PanelTop.Controls.Add(Me.GrCliente)
        Me.PanelTop.Controls.Add(Me.GrArticulo)
        Me.PanelTop.Controls.Add(Me.GrFecha)
        Me.PanelTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelTop.Location = New System.Drawing.Point(0, 45)
        Me.PanelTop.Name = "PanelTop"
        Me.PanelTop.Size = New System.Drawing.Size(1318, 144)
        Me.PanelTop.TabIndex = 4
        '
        'GrSeleccion
        '
        Me.GrSeleccion.Controls.Add(Me.LSeleccionBarquetas)
        Me.GrSeleccion.Controls.Add(Me.LSeleccionCajas)
        Me.GrSeleccion.Controls.Add(Me.LSeleccionPales)
        Me.GrSeleccion.Controls.Add(Me.LSeleccionNumero)
        Me.GrSeleccion.Location = New System.Drawing.Point(6, 93)
        Me.GrSeleccion.Name = "GrSeleccion"
        Me.GrSeleccion.Size = New System.Drawing.Size(360, 41)
        Me.GrSeleccion.TabIndex = 11
        Me.GrSeleccion.Text = "Selección"
        '
        'LSeleccionBarquetas
        '
        Me.LSeleccionBarquetas.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.LSeleccionBarquetas.Appearance.Options.UseFont = True
        Me.LSeleccionBarquetas.Location = New System.Drawing.Point(272, 22)
        Me.LSeleccionBarquetas.Name = "LSeleccionBarquetas"
        Me.LSeleccionBarquetas.Size = New System.Drawing.Size(8, 14)
        Me.LSeleccionBarquetas.TabIndex = 7
        Me.LSeleccionBarquetas.Text = "0"
        '
        'LSeleccionCajas
        '
        Me.LSeleccionCajas.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.LSeleccionCajas.Appearance.ForeColor = System.Drawing.Color.RoyalBlue
        Me.LSeleccionCajas.Appearance.Options.UseFont = True
        Me.LSeleccionCajas.Appearance.Options.UseForeColor = True
        Me.LSeleccionCajas.Location = New System.Drawing.Point(177, 22)
        Me.LSeleccionCajas.Name = "LSeleccionCajas"
        Me.LSeleccionCajas.Size = New System.Drawing.Size(8, 14)
        Me.LSeleccionCajas.TabIndex = 5
        Me.LSeleccionCajas.Text = "0"
        '
        'LSeleccionPales
        '
        Me.LSeleccionPales.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.LSeleccionPales.Appearance.ForeColor = System.Drawing.Color.Green
        Me.LSeleccionPales.Appearance.Options.UseFont = True
        Me.LSeleccionPales.Appearance.Options.UseForeColor = True
        Me.LSeleccionPales.Location = New System.Drawing.Point(90, 22)
        Me.LSeleccionPales.Name = "LSeleccionPales"
        Me.LSeleccionPales.Size = New System.Drawing.Size(8, 14)
        Me.LSeleccionPales.TabIndex = 9
        Me.LSeleccionPales.Text = "0"
        '
        'LSeleccionNumero
        '
        Me.LSeleccionNumero.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.LSeleccionNumero.Appearance.Options.UseFont = True
        Me.LSeleccionNumero.Location = New System.Drawing.Point(9, 22)
        Me.LSeleccionNumero.Name = "LSeleccionNumero"
        Me.LSeleccionNumero.Size = New System.Drawing.Size(8, 14)
        Me.LSeleccionNumero.TabIndex = 3
        Me.LSeleccionNumero.Text = "0"
        '
        'GrLinea
        '
        Me.GrLinea.Controls.Add(Me.TLineaProd)
        Me.GrLinea.Location = New System.Drawing.Point(738, 83)
        Me.GrLinea.Name = "GrLinea"
        Me.GrLinea.Size = New System.Drawing.Size(207, 51)
        Me.GrLinea.TabIndex = 17
        Me.GrLinea.Text = "Linea producción"
        '
        'TLineaProd
        '
        Me.TLineaProd.Location = New System.Drawing.Point(5, 25)
        Me.TLineaProd.MenuManager = Me.barManager1
        Me.TLineaProd.Name = "TLineaProd"
        Me.TLineaProd.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.TLineaProd.Size = New System.Drawing.Size(197, 20)
        Me.TLineaProd.TabIndex = 2
        '
        'GrEstados
        '
        Me.GrEstados.Controls.Add(Me.PanelEstados)
        Me.GrEstados.Controls.Add(Me.ChEstadoTodos)
        Me.GrEstados.Location = New System.Drawing.Point(951, 6)
        Me.GrEstados.Name = "GrEstados"
        Me.GrEstados.Size = New System.Drawing.Size(233, 128)
        Me.GrEstados.TabIndex = 16
        Me.GrEstados.Text = "Estado"
        '
        'PanelEstados
        '
        Me.PanelEstados.Controls.Add(Me.ChEstadoPendiente)
        Me.PanelEstados.Controls.Add(Me.ChEstadoOT_Definitiva)
        Me.PanelEstados.Controls.Add(Me.ChEstadoAsignado_OP)
        Me.PanelEstados.Controls.Add(Me.ChEstadoOT_Finalizada)
        Me.PanelEstados.Controls.Add(Me.ChEstadoOT_Provisional)
        Me.PanelEstados.Controls.Add(Me.ChEstadoOT_Activa)
        Me.PanelEstados.Location = New System.Drawing.Point(5, 43)
        Me.PanelEstados.Name = "PanelEstados"
        Me.PanelEstados.Size = New System.Drawing.Size(223, 80)
        Me.PanelEstados.TabIndex = 8
        Me.PanelEstados.Visible = False
        '
        'ChEstadoPendiente
        '
        Me.ChEstadoPendiente.EditValue = True
        Me.ChEstadoPendiente.Location = New System.Drawing.Point(5, 3)
        Me.ChEstadoPendiente.MenuManager = Me.barManager1
        Me.ChEstadoPendiente.Name = "ChEstadoPendiente"
        Me.ChEstadoPendiente.Properties.Caption = "Pendiente"
        Me.ChEstadoPendiente.Size = New System.Drawing.Size(83, 20)
        Me.ChEstadoPendiente.TabIndex = 1
        Me.ChEstadoPendiente.Tag = "Pendiente"
        Me.ChEstadoPendiente.ToolTip = "Pendiente: Previsión o pedido en planificación"
        '
        'ChEstadoOT_Definitiva
        '
        Me.ChEstadoOT_Definitiva.EditValue = True
        Me.ChEstadoOT_Definitiva.Location = New System.Drawing.Point(111, 22)
        Me.ChEstadoOT_Definitiva.MenuManager = Me.barManager1
        Me.ChEstadoOT_Definitiva.Name = "ChEstadoOT_Definitiva"
        Me.ChEstadoOT_Definitiva.Properties.Caption = "O.T. definitiva"
        Me.ChEstadoOT_Definitiva.Size = New System.Drawing.Size(95, 20)
        Me.ChEstadoOT_Definitiva.TabIndex = 6
        Me.ChEstadoOT_Definitiva.Tag = "OT_Definitiva"
        Me.ChEstadoOT_Definitiva.ToolTip = "O.T. definitiva: Enviada a encolado"
        '
        'ChEstadoAsignado_OP
        '
        Me.ChEstadoAsignado_OP.EditValue = True
        Me.ChEstadoAsignado_OP.Location = New System.Drawing.Point(5, 22)
        Me.ChEstadoAsignado_OP.MenuManager = Me.barManager1
        Me.ChEstadoAsignado_OP.Name = "ChEstadoAsignado_OP"
        Me.ChEstadoAsignado_OP.Properties.Caption = "Asignado a O.P."
        Me.ChEstadoAsignado_OP.Size = New System.Drawing.Size(99, 20)
        Me.ChEstadoAsignado_OP.TabIndex = 2
        Me.ChEstadoAsignado_OP.Tag = "Asignado_OP"
        Me.ChEstadoAsignado_OP.ToolTip = "Asignado a una orden de producción, a un turno y zona"
        '
        'ChEstadoOT_Finalizada
        '
        Me.ChEstadoOT_Finalizada.EditValue = True
        Me.ChEstadoOT_Finalizada.Location = New System.Drawing.Point(111, 60)
        Me.ChEstadoOT_Finalizada.MenuManager = Me.barManager1
        Me.ChEstadoOT_Finalizada.Name = "ChEstadoOT_Finalizada"
        Me.ChEstadoOT_Finalizada.Properties.Caption = "O.T. finalizada"
        Me.ChEstadoOT_Finalizada.Size = New System.Drawing.Size(95, 20)
        Me.ChEstadoOT_Finalizada.TabIndex = 4
        Me.ChEstadoOT_Finalizada.Tag = "OT_Finalizada"
        Me.ChEstadoOT_Finalizada.ToolTip = "O.T. finalizada. El trabajo se ha acabado."
        '
        'ChEstadoOT_Provisional
        '
        Me.ChEstadoOT_Provisional.EditValue = True
        Me.ChEstadoOT_Provisional.Location = New System.Drawing.Point(111, 3)
        Me.ChEstadoOT_Provisional.MenuManager = Me.barManager1
        Me.ChEstadoOT_Provisional.Name = "ChEstadoOT_Provisional"
        Me.ChEstadoOT_Provisional.Properties.Caption = "O.T. provisional"
        Me.ChEstadoOT_Provisional.Size = New System.Drawing.Size(109, 20)
        Me.ChEstadoOT_Provisional.TabIndex = 3
        Me.ChEstadoOT_Provisional.Tag = "OT_Provisional"
        Me.ChEstadoOT_Provisional.ToolTip = "O.T. Provisional: Asignado a una orden de trabajo en espera de ejecutarse"
        '
        'ChEstadoOT_Activa
        '
        Me.ChEstadoOT_Activa.EditValue = True
        Me.ChEstadoOT_Activa.Location = New System.Drawing.Point(111, 41)
        Me.ChEstadoOT_Activa.MenuManager = Me.barManager1
        Me.ChEstadoOT_Activa.Name = "ChEstadoOT_Activa"
        Me.ChEstadoOT_Activa.Properties.Caption = "O.T. activa"
        Me.ChEstadoOT_Activa.Size = New System.Drawing.Size(83, 20)
        Me.ChEstadoOT_Activa.TabIndex = 5
        Me.ChEstadoOT_Activa.Tag = "OT_Activa"
        Me.ChEstadoOT_Activa.ToolTip = "O.T. Activa: La orden de trabajo se está ejecutando"
        '
        'ChEstadoTodos
        '
        Me.ChEstadoTodos.EditValue = True
        Me.ChEstadoTodos.Location = New System.Drawing.Point(10, 21)
        Me.ChEstadoTodos.MenuManager = Me.barManager1
        Me.ChEstadoTodos.Name = "ChEstadoTodos"
        Me.ChEstadoTodos.Properties.Caption = "Todos"
        Me.ChEstadoTodos.Size = New System.Drawing.Size(83, 20)
        Me.ChEstadoTodos.TabIndex = 7
        Me.ChEstadoTodos.Tag = ""
        '
        'GrOrigenDato
        '
        Me.GrOrigenDato.Controls.Add(Me.TFechaPrevision)
        Me.GrOrigenDato.Controls.Add(Me.LFechaPrevision)
        Me.GrOrigenDato.Controls.Add(Me.ChOrigenPedido)
        Me.GrOrigenDato.Controls.Add(Me.ChOrigenPrevision)
        Me.GrOrigenDato.Location = New System.Drawing.Point(738, 5)
        Me.GrOrigenDato.Name = "GrOrigenDato"
        Me.GrOrigenDato.Size = New System.Drawing.Size(207, 71)
        Me.GrOrigenDato.TabIndex = 15
        Me.GrOrigenDato.Text = "Origen de datos"
        '
        'TFechaPrevision
        '
        Me.TFechaPrevision.EditValue = ""
        Me.TFechaPrevision.Location = New System.Drawing.Point(118, 25)
        Me.TFechaPrevision.MenuManager = Me.barManager1
        Me.TFechaPrevision.Name = "TFechaPrevision"
        Me.TFechaPrevision.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.TFechaPrevision.Size = New System.Drawing.Size(80, 20)
        Me.TFechaPrevision.TabIndex = 7
        '
        'LFechaPrevision
        '
        Me.LFechaPrevision.Location = New System.Drawing.Point(82, 28)
        Me.LFechaPrevision.Name = "LFechaPrevision"
        Me.LFechaPrevision.Size = New System.Drawing.Size(29, 13)
        Me.LFechaPrevision.TabIndex = 6
        Me.LFechaPrevision.Text = "desde"
        '
        'ChOrigenPedido
        '
        Me.ChOrigenPedido.EditValue = True
        Me.ChOrigenPedido.Location = New System.Drawing.Point(5, 48)
        Me.ChOrigenPedido.MenuManager = Me.barManager1
        Me.ChOrigenPedido.Name = "ChOrigenPedido"
        Me.ChOrigenPedido.Properties.Caption = "Pedidos"
        Me.ChOrigenPedido.Size = New System.Drawing.Size(75, 20)
        Me.ChOrigenPedido.TabIndex = 1
        '
        'ChOrigenPrevision
        '
        Me.ChOrigenPrevision.EditValue = True
        Me.ChOrigenPrevision.Location = New System.Drawing.Point(5, 25)
        Me.ChOrigenPrevision.MenuManager = Me.barManager1
        Me.ChOrigenPrevision.Name = "ChOrigenPrevision"
        Me.ChOrigenPrevision.Properties.Caption = "Previsiones"
        Me.ChOrigenPrevision.Size = New System.Drawing.Size(75, 20)
        Me.ChOrigenPrevision.TabIndex = 0
        '
        'GrCliente
        '
        Me.GrCliente.Controls.Add(Me.ChOmitirCero)
        Me.GrCliente.Controls.Add(Me.TTipoCliente)
        Me.GrCliente.Controls.Add(Me.LTipoCliente)
        Me.GrCliente.Controls.Add(Me.TCentro)
        Me.GrCliente.Controls.Add(Me.LCentro)
        Me.GrCliente.Controls.Add(Me.TCliente)
        Me.GrCliente.Controls.Add(Me.LCliente)
        Me.GrCliente.Location = New System.Drawing.Point(555, 5)
        Me.GrCliente.Name = "GrCliente"
        Me.GrCliente.Size = New System.Drawing.Size(177, 129)
        Me.GrCliente.TabIndex = 14
        Me.GrCliente.Text = "Cliente"
        '
        'ChOmitirCero
        '
        Me.ChOmitirCero.Location = New System.Drawing.Point(19, 103)
        Me.ChOmitirCero.MenuManager = Me.barManager1
        Me.ChOmitirCero.Name = "ChOmitirCero"
        Me.ChOmitirCero.Properties.Caption = "Omitir líneas a cero"
        Me.ChOmitirCero.Size = New System.Drawing.Size(137, 20)
        Me.ChOmitirCero.TabIndex = 5
        '
        'TTipoCliente
        '
        Me.TTipoCliente.EditValue = ""
        Me.TTipoCliente.Location = New System.Drawing.Point(65, 77)
        Me.TTipoCliente.MenuManager = Me.barManager1
        Me.TTipoCliente.Name = "TTipoCliente"
        Me.TTipoCliente.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.TTipoCliente.Size = New System.Drawing.Size(100, 20)
        Me.TTipoCliente.TabIndex = 5
        '
        'LTipoCliente
        '
        Me.LTipoCliente.Location = New System.Drawing.Point(14, 80)
        Me.LTipoCliente.Name = "LTipoCliente"
        Me.LTipoCliente.Size = New System.Drawing.Size(20, 13)
        Me.LTipoCliente.TabIndex = 4
        Me.LTipoCliente.Text = "Tipo"
        '
        'TCentro
        '
        Me.TCentro.EditValue = ""
        Me.TCentro.Location = New System.Drawing.Point(65, 51)
        Me.TCentro.MenuManager = Me.barManager1
        Me.TCentro.Name = "TCentro"
        Me.TCentro.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.TCentro.Size = New System.Drawing.Size(100, 20)
        Me.TCentro.TabIndex = 3
        '
        'LCentro
        '
        Me.LCentro.Location = New System.Drawing.Point(14, 54)
        Me.LCentro.Name = "LCentro"
        Me.LCentro.Size = New System.Drawing.Size(33, 13)
        Me.LCentro.TabIndex = 2
        Me.LCentro.Text = "Centro"
        '
        'TCliente
        '
        Me.TCliente.Location = New System.Drawing.Point(65, 25)
        Me.TCliente.MenuManager = Me.barManager1
        Me.TCliente.Name = "TCliente"
        Me.TCliente.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.TCliente.Size = New System.Drawing.Size(100, 20)
        Me.TCliente.TabIndex = 1
        '
        'LCliente
        '
        Me.LCliente.Location = New System.Drawing.Point(14, 28)
        Me.LCliente.Name = "LCliente"
        Me.LCliente.Size = New System.Drawing.Size(33, 13)
        Me.LCliente.TabIndex = 0
        Me.LCliente.Text = "Cliente"
        '
        'GrArticulo
        '
        Me.GrArticulo.Controls.Add(Me.TFamilia)
        Me.GrArticulo.Controls.Add(Me.LFamilia)
        Me.GrArticulo.Controls.Add(Me.TTipoArticulo)
        Me.GrArticulo.Controls.Add(Me.LTipoArticulo)
        Me.GrArticulo.Controls.Add(Me.TClase)
        Me.GrArticulo.Controls.Add(Me.LClase)
        Me.GrArticulo.Controls.Add(Me.TArticulo)
        Me.GrArticulo.Controls.Add(Me.LArticulo)
        Me.GrArticulo.Location = New System.Drawing.Point(372, 5)
        Me.GrArticulo.Name = "GrArticulo"
        Me.GrArticulo.Size = New System.Drawing.Size(177, 129)
        Me.GrArticulo.TabIndex = 13
        Me.GrArticulo.Text = "Artículo"
        '
        'TFamilia
        '
        Me.TFamilia.EditValue = ""
        Me.TFamilia.Location = New System.Drawing.Point(65, 102)
        Me.TFamilia.MenuManager = Me.barManager1
        Me.TFamilia.Name = "TFamilia"
        Me.TFamilia.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.TFamilia.Size = New System.Drawing.Size(100, 20)
        Me.TFamilia.TabIndex = 7
        '
        'LFamilia
        '
        Me.LFamilia.Location = New System.Drawing.Point(14, 105)
        Me.LFamilia.Name = "LFamilia"
        Me.LFamilia.Size = New System.Drawing.Size(32, 13)
        Me.LFamilia.TabIndex = 6
        Me.LFamilia.Text = "Familia"
        '
        'TTipoArticulo
        '
        Me.TTipoArticulo.EditValue = ""
        Me.TTipoArticulo.Location = New System.Drawing.Point(65, 77)
        Me.TTipoArticulo.MenuManager = Me.barManager1
        Me.TTipoArticulo.Name = "TTipoArticulo"
        Me.TTipoArticulo.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.TTipoArticulo.Size = New System.Drawing.Size(100, 20)
        Me.TTipoArticulo.TabIndex = 5
        '
        'LTipoArticulo
        '
        Me.LTipoArticulo.Location = New System.Drawing.Point(14, 80)
        Me.LTipoArticulo.Name = "LTipoArticulo"
        Me.LTipoArticulo.Size = New System.Drawing.Size(20, 13)
        Me.LTipoArticulo.TabIndex = 4
        Me.LTipoArticulo.Text = "Tipo"
        '
        'TClase
        '
        Me.TClase.EditValue = ""
        Me.TClase.Location = New System.Drawing.Point(65, 51)
        Me.TClase.MenuManager = Me.barManager1
        Me.TClase.Name = "TClase"
        Me.TClase.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.TClase.Size = New System.Drawing.Size(100, 20)
        Me.TClase.TabIndex = 3
        '
        'LClase
        '
        Me.LClase.Location = New System.Drawing.Point(14, 54)
        Me.LClase.Name = "LClase"
        Me.LClase.Size = New System.Drawing.Size(26, 13)
        Me.LClase.TabIndex = 2
        Me.LClase.Text = "Clase"
        '
        'TArticulo
        '
        Me.TArticulo.Location = New System.Drawing.Point(65, 25)
        Me.TArticulo.MenuManager = Me.barManager1
        Me.TArticulo.Name = "TArticulo"
        Me.TArticulo.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.TArticulo.Size = New System.Drawing.Size(100, 20)
        Me.TArticulo.TabIndex = 1
        '
        'LArticulo
        '
        Me.LArticulo.Location = New System.Drawing.Point(14, 28)
        Me.LArticulo.Name = "LArticulo"
        Me.LArticulo.Size = New System.Drawing.Size(36, 13)
        Me.LArticulo.TabIndex = 0
        Me.LArticulo.Text = "Artículo"
        '
        'GrFecha
        '
        Me.GrFecha.FechaDesde = ""
        Me.GrFecha.FechaHasta = ""
        Me.GrFecha.Location = New System.Drawing.Point(6, 5)
        Me.GrFecha.Name = "GrFecha"
        Me.GrFecha.Size = New System.Drawing.Size(360, 82)
        Me.GrFecha.TabIndex = 1
        '
        'GridDetalle
        '
        Me.GridDetalle.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridDetalle.Location = New System.Drawing.Point(0, 10)
        Me.GridDetalle.MainView = Me.GridView1
        Me.GridDetalle.Name = "GridDetalle"
        Me.GridDetalle.Size = New System.Drawing.Size(1316, 279)
        Me.GridDetalle.TabIndex = 6
        Me.GridDetalle.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridView1})
        '
        'GridView1
        '
        Me.GridView1.GridControl = Me.GridDetalle
        Me.GridView1.Name = "GridView1"
        Me.GridView1.OptionsBehavior.Editable = False
        Me.GridView1.OptionsSelection.MultiSelect = True
        Me.GridView1.OptionsSelection.MultiSelectMode = DevExpress.XtraGrid.Views.Grid.GridMultiSelectMode.CheckBoxRowSelect
        Me.GridView1.OptionsView.ShowGroupPanel = False
        '
        'PanelControl1
        '
        Me.PanelControl1.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelControl1.Location = New System.Drawing.Point(0, 0)
        Me.PanelControl1.Name = "PanelControl1"
        Me.PanelControl1.Size = New System.Drawing.Size(1316, 10)
        Me.PanelControl1.TabIndex = 5
        '
        'XtraTabC
        '
        Me.XtraTabC.Dock = System.Windows.Forms.DockStyle.Fill
        Me.XtraTabC.Location = New System.Drawing.Point(0, 189)
        Me.XtraTabC.Name = "XtraTabC"
        Me.XtraTabC.SelectedTabPage = Me.XtraTabPageDetalle
        Me.XtraTabC.Size = New System.Drawing.Size(1318, 314)
        Me.XtraTabC.TabIndex = 18
        Me.XtraTabC.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.XtraTabPageDetalle, Me.XtraTabPageAgrupado})
        '
        'XtraTabPageDetalle
        '
        Me.XtraTabPageDetalle.Controls.Add(Me.GridDetalle)
        Me.XtraTabPageDetalle.Controls.Add(Me.PanelControl1)
        Me.XtraTabPageDetalle.Name = "XtraTabPageDetalle"
        Me.XtraTabPageDetalle.Size = New System.Drawing.Size(1316, 289)
        Me.XtraTabPageDetalle.Text = "Detallado"
        '
        'XtraTabPageAgrupado
        '
        Me.XtraTabPageAgrupado.Controls.Add(Me.GridAgrupa)
        Me.XtraTabPageAgrupado.Controls.Add(Me.PanelGrupoTop)
        Me.XtraTabPageAgrupado.Name = "XtraTabPageAgrupado"
        Me.XtraTabPageAgrupado.Size = New System.Drawing.Size(1316, 278)
        Me.XtraTabPageAgrupado.Text = "Agrupado"
        '
        'GridAgrupa
        '
        Me.GridAgrupa.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridAgrupa.Location = New System.Drawing.Point(0, 46)
        Me.GridAgrupa.MainView = Me.GridView3
        Me.GridAgrupa.Name = "GridAgrupa"
        Me.GridAgrupa.Size = New System.Drawing.Size(1316, 232)
        Me.GridAgrupa.TabIndex = 11
        Me.GridAgrupa.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridView3})
        '
        'GridView3
        '
        Me.GridView3.GridControl = Me.GridAgrupa
        Me.GridView3.Name = "GridView3"
        Me.GridView3.OptionsBehavior.AllowAddRows = DevExpress.Utils.DefaultBoolean.[False]
        Me.GridView3.OptionsBehavior.AllowDeleteRows = DevExpress.Utils.DefaultBoolean.[False]
        Me.GridView3.OptionsBehavior.Editable = False
        Me.GridView3.OptionsBehavior.ReadOnly = True
        Me.GridView3.OptionsSelection.MultiSelect = True
        Me.GridView3.OptionsView.ColumnAutoWidth = False
        Me.GridView3.OptionsView.ShowFooter = True
        '
        'PanelGrupoTop
        '
        Me.PanelGrupoTop.Controls.Add(Me.ChAgruparPorEstado)
        Me.PanelGrupoTop.Controls.Add(Me.ChAgruparPorOT)
        Me.PanelGrupoTop.Controls.Add(Me.ChAgruparPorFechaEntrega)
        Me.PanelGrupoTop.Controls.Add(Me.ChAgruparPorOrigen)
        Me.PanelGrupoTop.Controls.Add(Me.ChAgruparPorOP)
        Me.PanelGrupoTop.Controls.Add(Me.ChAgruparPorLineaProd)
        Me.PanelGrupoTop.Controls.Add(Me.ChAgruparPorArticulo)
        Me.PanelGrupoTop.Controls.Add(Me.ChAgruparPorCentro)
        Me.PanelGrupoTop.Controls.Add(Me.ChAgruparPorCliente)
        Me.PanelGrupoTop.Controls.Add(Me.ChAgruparPorTipoCliente)
        Me.PanelGrupoTop.Controls.Add(Me.ChAgruparPorFechaProd)
        Me.PanelGrupoTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelGrupoTop.Location = New System.Drawing.Point(0, 0)
        Me.PanelGrupoTop.Name = "PanelGrupoTop"
        Me.PanelGrupoTop.Size = New System.Drawing.Size(1316, 46)
        Me.PanelGrupoTop.TabIndex = 6
        '
        'ChAgruparPorEstado
        '
        Me.ChAgruparPorEstado.Location = New System.Drawing.Point(831, 13)
        Me.ChAgruparPorEstado.MenuManager = Me.barManager1
        Me.ChAgruparPorEstado.Name = "ChAgruparPorEstado"
        Me.ChAgruparPorEstado.Properties.Caption = "Estado"
        Me.ChAgruparPorEstado.Size = New System.Drawing.Size(63, 20)
        Me.ChAgruparPorEstado.TabIndex = 10
        '
        'ChAgruparPorOT
        '
        Me.ChAgruparPorOT.Location = New System.Drawing.Point(769, 13)
        Me.ChAgruparPorOT.MenuManager = Me.barManager1
        Me.ChAgruparPorOT.Name = "ChAgruparPorOT"
        Me.ChAgruparPorOT.Properties.Caption = "O.T."
        Me.ChAgruparPorOT.Size = New System.Drawing.Size(45, 20)
        Me.ChAgruparPorOT.TabIndex = 9
        '
        'ChAgruparPorFechaEntrega
        '
        Me.ChAgruparPorFechaEntrega.Location = New System.Drawing.Point(217, 13)
        Me.ChAgruparPorFechaEntrega.MenuManager = Me.barManager1
        Me.ChAgruparPorFechaEntrega.Name = "ChAgruparPorFechaEntrega"
        Me.ChAgruparPorFechaEntrega.Properties.Caption = "Fecha entrega"
        Me.ChAgruparPorFechaEntrega.Size = New System.Drawing.Size(93, 20)
        Me.ChAgruparPorFechaEntrega.TabIndex = 8
        '
        'ChAgruparPorOrigen
        '
        Me.ChAgruparPorOrigen.Location = New System.Drawing.Point(65, 13)
        Me.ChAgruparPorOrigen.MenuManager = Me.barManager1
        Me.ChAgruparPorOrigen.Name = "ChAgruparPorOrigen"
        Me.ChAgruparPorOrigen.Properties.Caption = "Origen"
        Me.ChAgruparPorOrigen.Size = New System.Drawing.Size(60, 20)
        Me.ChAgruparPorOrigen.TabIndex = 7
        '
        'ChAgruparPorOP
        '
        Me.ChAgruparPorOP.Location = New System.Drawing.Point(11, 13)
        Me.ChAgruparPorOP.MenuManager = Me.barManager1
        Me.ChAgruparPorOP.Name = "ChAgruparPorOP"
        Me.ChAgruparPorOP.Properties.Caption = "O.P."
        Me.ChAgruparPorOP.Size = New System.Drawing.Size(48, 20)
        Me.ChAgruparPorOP.TabIndex = 6
        '
        'ChAgruparPorLineaProd
        '
        Me.ChAgruparPorLineaProd.Location = New System.Drawing.Point(643, 13)
        Me.ChAgruparPorLineaProd.MenuManager = Me.barManager1
        Me.ChAgruparPorLineaProd.Name = "ChAgruparPorLineaProd"
        Me.ChAgruparPorLineaProd.Properties.Caption = "Línea de producción"
        Me.ChAgruparPorLineaProd.Size = New System.Drawing.Size(144, 20)
        Me.ChAgruparPorLineaProd.TabIndex = 5
        '
        'ChAgruparPorArticulo
        '
        Me.ChAgruparPorArticulo.Location = New System.Drawing.Point(576, 13)
        Me.ChAgruparPorArticulo.MenuManager = Me.barManager1
        Me.ChAgruparPorArticulo.Name = "ChAgruparPorArticulo"
        Me.ChAgruparPorArticulo.Properties.Caption = "Artículo"
        Me.ChAgruparPorArticulo.Size = New System.Drawing.Size(71, 20)
        Me.ChAgruparPorArticulo.TabIndex = 4
        '
        'ChAgruparPorCentro
        '
        Me.ChAgruparPorCentro.Location = New System.Drawing.Point(485, 13)
        Me.ChAgruparPorCentro.MenuManager = Me.barManager1
        Me.ChAgruparPorCentro.Name = "ChAgruparPorCentro"
        Me.ChAgruparPorCentro.Properties.Caption = "Plataforma"
        Me.ChAgruparPorCentro.Size = New System.Drawing.Size(85, 20)
        Me.ChAgruparPorCentro.TabIndex = 3
        '
        'ChAgruparPorCliente
        '
        Me.ChAgruparPorCliente.Location = New System.Drawing.Point(420, 13)
        Me.ChAgruparPorCliente.MenuManager = Me.barManager1
        Me.ChAgruparPorCliente.Name = "ChAgruparPorCliente"
        Me.ChAgruparPorCliente.Properties.Caption = "Cliente"
        Me.ChAgruparPorCliente.Size = New System.Drawing.Size(62, 20)
        Me.ChAgruparPorCliente.TabIndex = 2
        '
        'ChAgruparPorTipoCliente
        '
        Me.ChAgruparPorTipoCliente.Location = New System.Drawing.Point(317, 13)
        Me.ChAgruparPorTipoCliente.MenuManager = Me.barManager1
        Me.ChAgruparPorTipoCliente.Name = "ChAgruparPorTipoCliente"
        Me.ChAgruparPorTipoCliente.Properties.Caption = "Tipo de cliente"
        Me.ChAgruparPorTipoCliente.Size = New System.Drawing.Size(101, 20)
        Me.ChAgruparPorTipoCliente.TabIndex = 1
        '
        'ChAgruparPorFechaProd
        '
        Me.ChAgruparPorFechaProd.Location = New System.Drawing.Point(126, 13)
        Me.ChAgruparPorFechaProd.MenuManager = Me.barManager1
        Me.ChAgruparPorFechaProd.Name = "ChAgruparPorFechaProd"
        Me.ChAgruparPorFechaProd.Properties.Caption = "Fecha prod."
        Me.ChAgruparPorFechaProd.Size = New System.Drawing.Size(88, 20)
        Me.ChAgruparPorFechaProd.TabIndex = 0
        '
        'FOrdenesPT
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1318, 523)
        Me.Controls.Add(Me.XtraTabC)
        Me.Controls.Add(Me.PanelTop)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.KeyPreview = True
        Me.Name = "FOrdenesPT"
        Me.Text = "Detalle de órdenes"
        CType(Me.barManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PanelTop, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelTop.ResumeLayout(False)
        CType(Me.GrSeleccion, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GrSeleccion.ResumeLayout(False)
        Me.GrSeleccion.PerformLayout()
        CType(Me.GrLinea, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GrLinea.ResumeLayout(False)
        CType(Me.TLineaProd.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GrEstados, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GrEstados.ResumeLayout(False)
        CType(Me.PanelEstados, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelEstados.ResumeLayout(False)
        CType(Me.ChEstadoPendiente.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ChEstadoOT_Definitiva.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ChEstadoAsignado_OP.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ChEstadoOT_Finalizada.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ChEstadoOT_Provisional.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ChEstadoOT_Activa.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ChEstadoTodos.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GrOrigenDato, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GrOrigenDato.ResumeLayout(False)
        Me.GrOrigenDato.PerformLayout()
        CType(Me.TFechaPrevision.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ChOrigenPedido.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ChOrigenPrevision.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GrCliente, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GrCliente.ResumeLayout(False)
        Me.GrCliente.PerformLayout()
        CType(Me.ChOmitirCero.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TTipoCliente.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TCentro.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TCliente.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GrArticulo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GrArticulo.ResumeLayout(False)
        Me.GrArticulo.PerformLayout()
        CType(Me.TFamilia.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TTipoArticulo.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TClase.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TArticulo.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridDetalle, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PanelControl1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.XtraTabC, System.ComponentModel.ISupportInitialize).EndInit()
        Me.XtraTabC.ResumeLayout(False)
        Me.XtraTabPageDetalle.ResumeLayout(False)
        Me.XtraTabPageAgrupado.ResumeLayout(False)
        CType(Me.GridAgrupa, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PanelGrupoTop, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelGrupoTop.ResumeLayout(False)
        CType(Me.ChAgruparPorEstado.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ChAgruparPorOT.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ChAgruparPorFechaEntrega.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ChAgruparPorOrigen.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ChAgruparPorOP.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ChAgruparPorLineaProd.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ChAgruparPorArticulo.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ChAgruparPorCentro.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ChAgruparPorCliente.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ChAgruparPorTipoCliente.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ChAgruparPorFechaProd.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend barManager1 As DevExpress.XtraBars.BarManager
    Friend bar1 As DevExpress.XtraBars.Bar
    Friend bar2 As DevExpress.XtraBars.Bar
    Friend bar3 As DevExpress.XtraBars.Bar
    Friend barDockControlTop As DevExpress.XtraBars.BarDockControl
    Friend barDockControlBottom As DevExpress.XtraBars.BarDockControl
    Friend barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Friend barDockControlRight As DevExpress.XtraBars.BarDockControl
    Friend WithEvents PanelControl1 As DevExpress.XtraEditors.PanelControl
    Friend WithEvents PanelTop As DevExpress.XtraEditors.PanelControl
    Friend WithEvents BBI_RehacerLista As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents GrFecha As StrDX.GroupControlFechas
    Friend WithEvents GrSeleccion As DevExpress.XtraEditors.GroupControl
    Friend WithEvents LSeleccionPales As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LSeleccionBarquetas As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LSeleccionCajas As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LSeleccionNumero As DevExpress.XtraEditors.LabelControl
    Friend WithEvents BBI_Cerrar As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BBI_Importar As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents GridDetalle As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridView1 As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents GrOrigenDato As DevExpress.XtraEditors.GroupControl
    Friend WithEvents GrCliente As DevExpress.XtraEditors.GroupControl
    Friend WithEvents TTipoCliente As DevExpress.XtraEditors.ButtonEdit
    Friend WithEvents LTipoCliente As DevExpress.XtraEditors.LabelControl
    Friend WithEvents TCentro As DevExpress.XtraEditors.ButtonEdit
    Friend WithEvents LCentro As DevExpress.XtraEditors.LabelControl
    Friend WithEvents TCliente As DevExpress.XtraEditors.ButtonEdit
    Friend WithEvents LCliente As DevExpress.XtraEditors.LabelControl
    Friend WithEvents GrArticulo As DevExpress.XtraEditors.GroupControl
    Friend WithEvents TFamilia As DevExpress.XtraEditors.ButtonEdit
    Friend WithEvents LFamilia As DevExpress.XtraEditors.LabelControl
    Friend WithEvents TTipoArticulo As DevExpress.XtraEditors.ButtonEdit
    Friend WithEvents LTipoArticulo As DevExpress.XtraEditors.LabelControl
    Friend WithEvents TClase As DevExpress.XtraEditors.ButtonEdit
    Friend WithEvents LClase As DevExpress.XtraEditors.LabelControl
    Friend WithEvents TArticulo As DevExpress.XtraEditors.ButtonEdit
    Friend WithEvents LArticulo As DevExpress.XtraEditors.LabelControl
    Friend WithEvents GrEstados As DevExpress.XtraEditors.GroupControl
    Friend WithEvents ChOrigenPrevision As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents ChOrigenPedido As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents ChEstadoOT_Provisional As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents ChEstadoAsignado_OP As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents ChEstadoPendiente As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents ChEstadoOT_Finalizada As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents GrLinea As DevExpress.XtraEditors.GroupControl
    Friend WithEvents TLineaProd As DevExpress.XtraEditors.ButtonEdit
    Friend WithEvents XtraTabC As DevExpress.XtraTab.XtraTabControl
    Friend WithEvents XtraTabPageDetalle As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents XtraTabPageAgrupado As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents PanelGrupoTop As DevExpress.XtraEditors.PanelControl
    Friend WithEvents GridAgrupa As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridView3 As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents ChAgruparPorLineaProd As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents ChAgruparPorArticulo As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents ChAgruparPorCentro As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents ChAgruparPorCliente As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents ChAgruparPorTipoCliente As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents ChAgruparPorFechaProd As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents ChAgruparPorOrigen As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents ChAgruparPorOP As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents ChAgruparPorFechaEntrega As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents ChAgruparPorEstado As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents ChAgruparPorOT As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents BSI_Actual As DevExpress.XtraBars.BarSubItem
    Friend WithEvents BBI_EditarDetalle As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BBI_BorrarDetalle As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BSI_Seleccion As DevExpress.XtraBars.BarSubItem
    Friend WithEvents BBI_SeleccionaAsignarLineaProd As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BBI_AsignarRecursos As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BBI_MoverDeOrdenP As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents ChOmitirCero As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents BBI_BorrarSeleccion As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents TFechaPrevision As DevExpress.XtraEditors.ButtonEdit
    Friend WithEvents LFechaPrevision As DevExpress.XtraEditors.LabelControl
    Friend WithEvents ChEstadoOT_Activa As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents ChEstadoOT_Definitiva As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents PanelEstados As DevExpress.XtraEditors.PanelControl
    Friend WithEvents ChEstadoTodos As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents BBI_Duplicar As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BBI_ActualDividir As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BBI_EditarOrdenProd As DevExpress.XtraBars.BarButtonItem
End Class

Imports DevExpress.XtraBars
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraTab
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FSecuenciarOT
    Inherits DevExpress.XtraEditors.XtraForm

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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FSecuenciarOT))
        Me.barManager1 = New DevExpress.XtraBars.BarManager(Me.components)
        Me.bar1 = New DevExpress.XtraBars.Bar()
        Me.bar2 = New DevExpress.XtraBars.Bar()
        Me.BBI_RehacerLista = New DevExpress.XtraBars.BarButtonItem()
        Me.BBI_Cerrar = New DevExpress.XtraBars.BarButtonItem()
        Me.bar3 = New DevExpress.XtraBars.Bar()
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        Me.PanelTop = New DevExpress.XtraEditors.PanelControl()
        Me.GrEstado = New DevExpress.XtraEditors.GroupControl()
        Me.CoEstado = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.GrFecha = New DevExpress.XtraEditors.GroupControl()
        Me.TFecha = New DevExpress.XtraEditors.ButtonEdit()
        Me.XtraTabC = New DevExpress.XtraTab.XtraTabControl()
        Me.XtraTabPageSecuenciar = New DevExpress.XtraTab.XtraTabPage()
        Me.SplitContainerControl1 = New DevExpress.XtraEditors.SplitContainerControl()
        Me.GridOTs = New DevExpress.XtraGrid.GridControl()
        Me.GridView1 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.PanelControl2 = New DevExpress.XtraEditors.PanelControl()
        Me.LOrdenesTrabajo = New DevExpress.XtraEditors.LabelControl()
        Me.SplitContainerControl2 = New DevExpress.XtraEditors.SplitContainerControl()
        Me.GridLineas = New DevExpress.XtraGrid.GridControl()
        Me.GridView3 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.GridOTsLinea = New DevExpress.XtraGrid.GridControl()
        Me.GridView4 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.PanelControl4 = New DevExpress.XtraEditors.PanelControl()
        Me.BOtLineaSecuenciar = New DevExpress.XtraEditors.SimpleButton()
        Me.BBajarLinea = New DevExpress.XtraEditors.SimpleButton()
        Me.LLineaProduccion = New DevExpress.XtraEditors.LabelControl()
        Me.BSubirLinea = New DevExpress.XtraEditors.SimpleButton()
        Me.LOtsLinea = New DevExpress.XtraEditors.LabelControl()
        Me.PanelControl3 = New DevExpress.XtraEditors.PanelControl()
        Me.LLineasProduccion = New DevExpress.XtraEditors.LabelControl()
        Me.PanelSecuenciarTop = New DevExpress.XtraEditors.PanelControl()
        Me.BVerDetalle = New DevExpress.XtraEditors.SimpleButton()
        Me.BVerOrdenProduccion = New DevExpress.XtraEditors.SimpleButton()
        Me.BOtSecuenciar = New DevExpress.XtraEditors.SimpleButton()
        Me.BAsignarLinea = New DevExpress.XtraEditors.SimpleButton()
        Me.BAsignarLineaDefecto = New DevExpress.XtraEditors.SimpleButton()
        Me.XtraTabPageActivar = New DevExpress.XtraTab.XtraTabPage()
        Me.SplitCActivacion = New DevExpress.XtraEditors.SplitContainerControl()
        Me.GridActivas = New DevExpress.XtraGrid.GridControl()
        Me.GridView5 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.PanelControl5 = New DevExpress.XtraEditors.PanelControl()
        Me.LLActivas = New DevExpress.XtraEditors.LabelControl()
        Me.BFinalizarActiva = New DevExpress.XtraEditors.SimpleButton()
        Me.GridActivar = New DevExpress.XtraGrid.GridControl()
        Me.GridView2 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.PanelControl1 = New DevExpress.XtraEditors.PanelControl()
        Me.LabelControl1 = New DevExpress.XtraEditors.LabelControl()
        Me.BActivarLineas = New DevExpress.XtraEditors.SimpleButton()
        CType(Me.barManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PanelTop, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelTop.SuspendLayout()
        CType(Me.GrEstado, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GrEstado.SuspendLayout()
        CType(Me.CoEstado.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GrFecha, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GrFecha.SuspendLayout()
        CType(Me.TFecha.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.XtraTabC, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.XtraTabC.SuspendLayout()
        Me.XtraTabPageSecuenciar.SuspendLayout()
        CType(Me.SplitContainerControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainerControl1.SuspendLayout()
        CType(Me.GridOTs, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PanelControl2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelControl2.SuspendLayout()
        CType(Me.SplitContainerControl2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainerControl2.SuspendLayout()
        CType(Me.GridLineas, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridOTsLinea, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PanelControl4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelControl4.SuspendLayout()
        CType(Me.PanelControl3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelControl3.SuspendLayout()
        CType(Me.PanelSecuenciarTop, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelSecuenciarTop.SuspendLayout()
        Me.XtraTabPageActivar.SuspendLayout()
        CType(Me.SplitCActivacion, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitCActivacion.SuspendLayout()
        CType(Me.GridActivas, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PanelControl5, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelControl5.SuspendLayout()
        CType(Me.GridActivar, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PanelControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelControl1.SuspendLayout()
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
        Me.barManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.BBI_Cerrar, Me.BBI_RehacerLista})
        Me.barManager1.MainMenu = Me.bar2
        Me.barManager1.MaxItemId = 2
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
        Me.bar2.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.BBI_RehacerLista), New DevExpress.XtraBars.LinkPersistInfo(Me.BBI_Cerrar, True)})
        Me.bar2.OptionsBar.MultiLine = True
        Me.bar2.OptionsBar.UseWholeRow = True
        Me.bar2.Text = "Main menu"
        '
        'BBI_RehacerLista
        '
        Me.BBI_RehacerLista.Caption = "(F5) Rehacer lista"
        Me.BBI_RehacerLista.Id = 1
        Me.BBI_RehacerLista.ImageOptions.Image = CType(resources.GetObject("BBI_RehacerLista.ImageOptions.Image"), System.Drawing.Image)
        Me.BBI_RehacerLista.ImageOptions.LargeImage = CType(resources.GetObject("BBI_RehacerLista.ImageOptions.LargeImage"), System.Drawing.Image)
        Me.BBI_RehacerLista.Name = "BBI_RehacerLista"
        Me.BBI_RehacerLista.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        '
        'BBI_Cerrar
        '
        Me.BBI_Cerrar.Caption = "(F11) Cerrar"
        Me.BBI_Cerrar.Id = 0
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
        Me.barDockControlTop.Location = New System.Drawing.Point(3, 3)
        Me.barDockControlTop.Manager = Me.barManager1
        Me.barDockControlTop.Size = New System.Drawing.Size(915, 53)
        '
        'barDockControlBottom
        '
        Me.barDockControlBottom.CausesValidation = False
        Me.barDockControlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.barDockControlBottom.Location = New System.Drawing.Point(3, 619)
        Me.barDockControlBottom.Manager = Me.barManager1
        Me.barDockControlBottom.Size = New System.Drawing.Size(915, 23)
        '
        'barDockControlLeft
        '
        Me.barDockControlLeft.CausesValidation = False
        Me.barDockControlLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.barDockControlLeft.Location = New System.Drawing.Point(3, 56)
        Me.barDockControlLeft.Manager = Me.barManager1
        Me.barDockControlLeft.Size = New System.Drawing.Size(0, 563)
        '
        'barDockControlRight
        '
        Me.barDockControlRight.CausesValidation = False
        Me.barDockControlRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.barDockControlRight.Location = New System.Drawing.Point(918, 56)
        Me.barDockControlRight.Manager = Me.barManager1
        Me.barDockControlRight.Size = New System.Drawing.Size(0, 563)
        '
        'PanelTop
        '
        Me.PanelTop.Controls.Add(Me.GrEstado)
        Me.PanelTop.Controls.Add(Me.GrFecha)
        Me.PanelTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelTop.Location = New System.Drawing.Point(3, 56)
        Me.PanelTop.Name = "PanelTop"
        Me.PanelTop.Size = New System.Drawing.Size(915, 79)
        Me.PanelTop.TabIndex = 4
        '
        'GrEstado
        '
        Me.GrEstado.Controls.Add(Me.CoEstado)
        Me.GrEstado.Location = New System.Drawing.Point(184, 11)
        Me.GrEstado.Name = "GrEstado"
        Me.GrEstado.Size = New System.Drawing.Size(159, 56)
        Me.GrEstado.TabIndex = 1
        Me.GrEstado.Text = "Estado"
        '
        'CoEstado
        '
        Me.CoEstado.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CoEstado.Location = New System.Drawing.Point(14, 27)
        Me.CoEstado.MenuManager = Me.barManager1
        Me.CoEstado.Name = "CoEstado"
        Me.CoEstado.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.CoEstado.Size = New System.Drawing.Size(129, 20)
        Me.CoEstado.TabIndex = 11
        '
        'GrFecha
        '
        Me.GrFecha.Controls.Add(Me.TFecha)
        Me.GrFecha.Location = New System.Drawing.Point(10, 11)
        Me.GrFecha.Name = "GrFecha"
        Me.GrFecha.Size = New System.Drawing.Size(159, 56)
        Me.GrFecha.TabIndex = 0
        Me.GrFecha.Text = "Fecha"
        '
        'TFecha
        '
        Me.TFecha.Location = New System.Drawing.Point(18, 27)
        Me.TFecha.MenuManager = Me.barManager1
        Me.TFecha.Name = "TFecha"
        Me.TFecha.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.TFecha.Size = New System.Drawing.Size(116, 20)
        Me.TFecha.TabIndex = 0
        '
        'XtraTabC
        '
        Me.XtraTabC.Dock = System.Windows.Forms.DockStyle.Fill
        Me.XtraTabC.Location = New System.Drawing.Point(3, 135)
        Me.XtraTabC.Name = "XtraTabC"
        Me.XtraTabC.Padding = New System.Windows.Forms.Padding(3)
        Me.XtraTabC.SelectedTabPage = Me.XtraTabPageSecuenciar
        Me.XtraTabC.Size = New System.Drawing.Size(915, 484)
        Me.XtraTabC.TabIndex = 5
        Me.XtraTabC.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.XtraTabPageSecuenciar, Me.XtraTabPageActivar})
        '
        'XtraTabPageSecuenciar
        '
        Me.XtraTabPageSecuenciar.Controls.Add(Me.SplitContainerControl1)
        Me.XtraTabPageSecuenciar.Controls.Add(Me.PanelSecuenciarTop)
        Me.XtraTabPageSecuenciar.Name = "XtraTabPageSecuenciar"
        Me.XtraTabPageSecuenciar.Padding = New System.Windows.Forms.Padding(3)
        Me.XtraTabPageSecuenciar.Size = New System.Drawing.Size(909, 456)
        Me.XtraTabPageSecuenciar.Text = "Secuenciar OTs"
        '
        'SplitContainerControl1
        '
        Me.SplitContainerControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainerControl1.Location = New System.Drawing.Point(3, 59)
        Me.SplitContainerControl1.Name = "SplitContainerControl1"
        '
        'SplitContainerControl1.Panel1
        '
        Me.SplitContainerControl1.Panel1.Controls.Add(Me.GridOTs)
        Me.SplitContainerControl1.Panel1.Controls.Add(Me.PanelControl2)
        Me.SplitContainerControl1.Panel1.Text = "Panel1"
        '
        'SplitContainerControl1.Panel2
        '
        Me.SplitContainerControl1.Panel2.Controls.Add(Me.SplitContainerControl2)
        Me.SplitContainerControl1.Panel2.Controls.Add(Me.PanelControl3)
        Me.SplitContainerControl1.Panel2.Text = "Panel2"
        Me.SplitContainerControl1.Size = New System.Drawing.Size(903, 394)
        Me.SplitContainerControl1.SplitterPosition = 449
        Me.SplitContainerControl1.TabIndex = 6
        Me.SplitContainerControl1.Text = "SplitContainerControl1"
        '
        'GridOTs
        '
        Me.GridOTs.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridOTs.Location = New System.Drawing.Point(0, 31)
        Me.GridOTs.MainView = Me.GridView1
        Me.GridOTs.Name = "GridOTs"
        Me.GridOTs.Size = New System.Drawing.Size(449, 363)
        Me.GridOTs.TabIndex = 9
        Me.GridOTs.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridView1})
        '
        'GridView1
        '
        Me.GridView1.GridControl = Me.GridOTs
        Me.GridView1.Name = "GridView1"
        Me.GridView1.OptionsBehavior.Editable = False
        Me.GridView1.OptionsSelection.MultiSelect = True
        Me.GridView1.OptionsSelection.MultiSelectMode = DevExpress.XtraGrid.Views.Grid.GridMultiSelectMode.CheckBoxRowSelect
        Me.GridView1.OptionsView.ShowGroupPanel = False
        '
        'PanelControl2
        '
        Me.PanelControl2.Controls.Add(Me.LOrdenesTrabajo)
        Me.PanelControl2.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelControl2.Location = New System.Drawing.Point(0, 0)
        Me.PanelControl2.Name = "PanelControl2"
        Me.PanelControl2.Size = New System.Drawing.Size(449, 31)
        Me.PanelControl2.TabIndex = 8
        '
        'LOrdenesTrabajo
        '
        Me.LOrdenesTrabajo.Location = New System.Drawing.Point(13, 8)
        Me.LOrdenesTrabajo.Name = "LOrdenesTrabajo"
        Me.LOrdenesTrabajo.Size = New System.Drawing.Size(178, 13)
        Me.LOrdenesTrabajo.TabIndex = 0
        Me.LOrdenesTrabajo.Text = "Órdenes de trabajo (todas las líneas)"
        '
        'SplitContainerControl2
        '
        Me.SplitContainerControl2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainerControl2.Horizontal = False
        Me.SplitContainerControl2.Location = New System.Drawing.Point(0, 31)
        Me.SplitContainerControl2.Name = "SplitContainerControl2"
        '
        'SplitContainerControl2.Panel1
        '
        Me.SplitContainerControl2.Panel1.Controls.Add(Me.GridLineas)
        Me.SplitContainerControl2.Panel1.Text = "Panel1"
        '
        'SplitContainerControl2.Panel2
        '
        Me.SplitContainerControl2.Panel2.Controls.Add(Me.GridOTsLinea)
        Me.SplitContainerControl2.Panel2.Controls.Add(Me.PanelControl4)
        Me.SplitContainerControl2.Panel2.Text = "Panel2"
        Me.SplitContainerControl2.Size = New System.Drawing.Size(449, 363)
        Me.SplitContainerControl2.SplitterPosition = 173
        Me.SplitContainerControl2.TabIndex = 10
        Me.SplitContainerControl2.Text = "SplitContainerControl2"
        '
        'GridLineas
        '
        Me.GridLineas.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridLineas.Location = New System.Drawing.Point(0, 0)
        Me.GridLineas.MainView = Me.GridView3
        Me.GridLineas.Name = "GridLineas"
        Me.GridLineas.Size = New System.Drawing.Size(449, 173)
        Me.GridLineas.TabIndex = 10
        Me.GridLineas.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridView3})
        '
        'GridView3
        '
        Me.GridView3.GridControl = Me.GridLineas
        Me.GridView3.Name = "GridView3"
        Me.GridView3.OptionsBehavior.AllowAddRows = DevExpress.Utils.DefaultBoolean.[False]
        Me.GridView3.OptionsBehavior.AllowDeleteRows = DevExpress.Utils.DefaultBoolean.[False]
        Me.GridView3.OptionsBehavior.Editable = False
        Me.GridView3.OptionsBehavior.ReadOnly = True
        Me.GridView3.OptionsCustomization.AllowGroup = False
        Me.GridView3.OptionsSelection.MultiSelect = True
        Me.GridView3.OptionsView.ColumnAutoWidth = False
        Me.GridView3.OptionsView.ShowFooter = True
        Me.GridView3.OptionsView.ShowGroupPanel = False
        Me.GridView3.VertScrollTipFieldName = "COD_FACTURA"
        '
        'GridOTsLinea
        '
        Me.GridOTsLinea.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridOTsLinea.Location = New System.Drawing.Point(0, 53)
        Me.GridOTsLinea.MainView = Me.GridView4
        Me.GridOTsLinea.Name = "GridOTsLinea"
        Me.GridOTsLinea.Size = New System.Drawing.Size(449, 132)
        Me.GridOTsLinea.TabIndex = 11
        Me.GridOTsLinea.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridView4})
        '
        'GridView4
        '
        Me.GridView4.GridControl = Me.GridOTsLinea
        Me.GridView4.Name = "GridView4"
        Me.GridView4.OptionsBehavior.AllowAddRows = DevExpress.Utils.DefaultBoolean.[False]
        Me.GridView4.OptionsBehavior.AllowDeleteRows = DevExpress.Utils.DefaultBoolean.[False]
        Me.GridView4.OptionsBehavior.Editable = False
        Me.GridView4.OptionsBehavior.ReadOnly = True
        Me.GridView4.OptionsCustomization.AllowGroup = False
        Me.GridView4.OptionsCustomization.AllowSort = False
        Me.GridView4.OptionsSelection.MultiSelect = True
        Me.GridView4.OptionsView.ColumnAutoWidth = False
        Me.GridView4.OptionsView.ShowFooter = True
        Me.GridView4.OptionsView.ShowGroupPanel = False
        Me.GridView4.VertScrollTipFieldName = "COD_FACTURA"
        '
        'PanelControl4
        '
        Me.PanelControl4.Controls.Add(Me.BOtLineaSecuenciar)
        Me.PanelControl4.Controls.Add(Me.BBajarLinea)
        Me.PanelControl4.Controls.Add(Me.LLineaProduccion)
        Me.PanelControl4.Controls.Add(Me.BSubirLinea)
        Me.PanelControl4.Controls.Add(Me.LOtsLinea)
        Me.PanelControl4.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelControl4.Location = New System.Drawing.Point(0, 0)
        Me.PanelControl4.Name = "PanelControl4"
        Me.PanelControl4.Size = New System.Drawing.Size(449, 53)
        Me.PanelControl4.TabIndex = 10
        '
        'BOtLineaSecuenciar
        '
        Me.BOtLineaSecuenciar.Image = CType(resources.GetObject("BOtLineaSecuenciar.Image"), System.Drawing.Image)
        Me.BOtLineaSecuenciar.Location = New System.Drawing.Point(335, 8)
        Me.BOtLineaSecuenciar.Name = "BOtLineaSecuenciar"
        Me.BOtLineaSecuenciar.Size = New System.Drawing.Size(109, 39)
        Me.BOtLineaSecuenciar.TabIndex = 8
        Me.BOtLineaSecuenciar.Text = "Secuenciar"
        '
        'BBajarLinea
        '
        Me.BBajarLinea.Image = My.Resources.Resources.movedown_16x16
        Me.BBajarLinea.Location = New System.Drawing.Point(264, 8)
        Me.BBajarLinea.Name = "BBajarLinea"
        Me.BBajarLinea.Size = New System.Drawing.Size(65, 39)
        Me.BBajarLinea.TabIndex = 7
        Me.BBajarLinea.Text = "Bajar"
        '
        'LLineaProduccion
        '
        Me.LLineaProduccion.Location = New System.Drawing.Point(169, 8)
        Me.LLineaProduccion.Name = "LLineaProduccion"
        Me.LLineaProduccion.Size = New System.Drawing.Size(8, 13)
        Me.LLineaProduccion.TabIndex = 3
        Me.LLineaProduccion.Text = ".."
        '
        'BSubirLinea
        '
        Me.BSubirLinea.Image = My.Resources.Resources.moveup_16x16
        Me.BSubirLinea.Location = New System.Drawing.Point(193, 8)
        Me.BSubirLinea.Name = "BSubirLinea"
        Me.BSubirLinea.Size = New System.Drawing.Size(65, 39)
        Me.BSubirLinea.TabIndex = 6
        Me.BSubirLinea.Text = "Subir"
        '
        'LOtsLinea
        '
        Me.LOtsLinea.Location = New System.Drawing.Point(19, 8)
        Me.LOtsLinea.Name = "LOtsLinea"
        Me.LOtsLinea.Size = New System.Drawing.Size(144, 13)
        Me.LOtsLinea.TabIndex = 2
        Me.LOtsLinea.Text = "OTs de la línea de producción:"
        '
        'PanelControl3
        '
        Me.PanelControl3.Controls.Add(Me.LLineasProduccion)
        Me.PanelControl3.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelControl3.Location = New System.Drawing.Point(0, 0)
        Me.PanelControl3.Name = "PanelControl3"
        Me.PanelControl3.Size = New System.Drawing.Size(449, 31)
        Me.PanelControl3.TabIndex = 9
        '
        'LLineasProduccion
        '
        Me.LLineasProduccion.Location = New System.Drawing.Point(19, 8)
        Me.LLineasProduccion.Name = "LLineasProduccion"
        Me.LLineasProduccion.Size = New System.Drawing.Size(100, 13)
        Me.LLineasProduccion.TabIndex = 1
        Me.LLineasProduccion.Text = "Líneas de producción"
        '
        'PanelSecuenciarTop
        '
        Me.PanelSecuenciarTop.Controls.Add(Me.BVerDetalle)
        Me.PanelSecuenciarTop.Controls.Add(Me.BVerOrdenProduccion)
        Me.PanelSecuenciarTop.Controls.Add(Me.BOtSecuenciar)
        Me.PanelSecuenciarTop.Controls.Add(Me.BAsignarLinea)
        Me.PanelSecuenciarTop.Controls.Add(Me.BAsignarLineaDefecto)
        Me.PanelSecuenciarTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelSecuenciarTop.Location = New System.Drawing.Point(3, 3)
        Me.PanelSecuenciarTop.Name = "PanelSecuenciarTop"
        Me.PanelSecuenciarTop.Size = New System.Drawing.Size(903, 56)
        Me.PanelSecuenciarTop.TabIndex = 7
        '
        'BVerDetalle
        '
        Me.BVerDetalle.Image = CType(resources.GetObject("BVerDetalle.Image"), System.Drawing.Image)
        Me.BVerDetalle.Location = New System.Drawing.Point(490, 9)
        Me.BVerDetalle.Name = "BVerDetalle"
        Me.BVerDetalle.Size = New System.Drawing.Size(112, 39)
        Me.BVerDetalle.TabIndex = 5
        Me.BVerDetalle.Text = "Ver detalle"
        '
        'BVerOrdenProduccion
        '
        Me.BVerOrdenProduccion.Image = CType(resources.GetObject("BVerOrdenProduccion.Image"), System.Drawing.Image)
        Me.BVerOrdenProduccion.Location = New System.Drawing.Point(662, 9)
        Me.BVerOrdenProduccion.Name = "BVerOrdenProduccion"
        Me.BVerOrdenProduccion.Size = New System.Drawing.Size(172, 39)
        Me.BVerOrdenProduccion.TabIndex = 4
        Me.BVerOrdenProduccion.Text = "Ver orden de producción"
        '
        'BOtSecuenciar
        '
        Me.BOtSecuenciar.Image = CType(resources.GetObject("BOtSecuenciar.Image"), System.Drawing.Image)
        Me.BOtSecuenciar.Location = New System.Drawing.Point(312, 9)
        Me.BOtSecuenciar.Name = "BOtSecuenciar"
        Me.BOtSecuenciar.Size = New System.Drawing.Size(172, 39)
        Me.BOtSecuenciar.TabIndex = 3
        Me.BOtSecuenciar.Text = "Marcar como secuenciada"
        Me.BOtSecuenciar.Visible = False
        '
        'BAsignarLinea
        '
        Me.BAsignarLinea.Image = CType(resources.GetObject("BAsignarLinea.Image"), System.Drawing.Image)
        Me.BAsignarLinea.Location = New System.Drawing.Point(194, 9)
        Me.BAsignarLinea.Name = "BAsignarLinea"
        Me.BAsignarLinea.Size = New System.Drawing.Size(112, 39)
        Me.BAsignarLinea.TabIndex = 2
        Me.BAsignarLinea.Text = "Asignar línea"
        '
        'BAsignarLineaDefecto
        '
        Me.BAsignarLineaDefecto.Image = CType(resources.GetObject("BAsignarLineaDefecto.Image"), System.Drawing.Image)
        Me.BAsignarLineaDefecto.Location = New System.Drawing.Point(9, 9)
        Me.BAsignarLineaDefecto.Name = "BAsignarLineaDefecto"
        Me.BAsignarLineaDefecto.Size = New System.Drawing.Size(179, 39)
        Me.BAsignarLineaDefecto.TabIndex = 1
        Me.BAsignarLineaDefecto.Text = "Asignar línea por defecto"
        '
        'XtraTabPageActivar
        '
        Me.XtraTabPageActivar.Controls.Add(Me.SplitCActivacion)
        Me.XtraTabPageActivar.Name = "XtraTabPageActivar"
        Me.XtraTabPageActivar.Padding = New System.Windows.Forms.Padding(3)
        Me.XtraTabPageActivar.Size = New System.Drawing.Size(909, 456)
        Me.XtraTabPageActivar.Text = "Activar OTs"
        '
        'SplitCActivacion
        '
        Me.SplitCActivacion.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitCActivacion.Horizontal = False
        Me.SplitCActivacion.Location = New System.Drawing.Point(3, 3)
        Me.SplitCActivacion.Name = "SplitCActivacion"
        '
        'SplitCActivacion.Panel1
        '
        Me.SplitCActivacion.Panel1.Controls.Add(Me.GridActivas)
        Me.SplitCActivacion.Panel1.Controls.Add(Me.PanelControl5)
        Me.SplitCActivacion.Panel1.Text = "Panel1"
        '
        'SplitCActivacion.Panel2
        '
        Me.SplitCActivacion.Panel2.Controls.Add(Me.GridActivar)
        Me.SplitCActivacion.Panel2.Controls.Add(Me.PanelControl1)
        Me.SplitCActivacion.Panel2.Text = "Panel2"
        Me.SplitCActivacion.Size = New System.Drawing.Size(903, 450)
        Me.SplitCActivacion.SplitterPosition = 220
        Me.SplitCActivacion.TabIndex = 11
        Me.SplitCActivacion.Text = "SplitContainerControl3"
        '
        'GridActivas
        '
        Me.GridActivas.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridActivas.Location = New System.Drawing.Point(0, 49)
        Me.GridActivas.MainView = Me.GridView5
        Me.GridActivas.Name = "GridActivas"
        Me.GridActivas.Size = New System.Drawing.Size(903, 171)
        Me.GridActivas.TabIndex = 11
        Me.GridActivas.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridView5})
        '
        'GridView5
        '
        Me.GridView5.GridControl = Me.GridActivas
        Me.GridView5.Name = "GridView5"
        Me.GridView5.OptionsBehavior.AllowAddRows = DevExpress.Utils.DefaultBoolean.[False]
        Me.GridView5.OptionsBehavior.AllowDeleteRows = DevExpress.Utils.DefaultBoolean.[False]
        Me.GridView5.OptionsBehavior.Editable = False
        Me.GridView5.OptionsBehavior.ReadOnly = True
        Me.GridView5.OptionsCustomization.AllowGroup = False
        Me.GridView5.OptionsCustomization.AllowSort = False
        Me.GridView5.OptionsSelection.MultiSelect = True
        Me.GridView5.OptionsView.ColumnAutoWidth = False
        Me.GridView5.OptionsView.ShowFooter = True
        Me.GridView5.OptionsView.ShowGroupPanel = False
        Me.GridView5.VertScrollTipFieldName = "COD_FACTURA"
        '
        'PanelControl5
        '
        Me.PanelControl5.Controls.Add(Me.LLActivas)
        Me.PanelControl5.Controls.Add(Me.BFinalizarActiva)
        Me.PanelControl5.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelControl5.Location = New System.Drawing.Point(0, 0)
        Me.PanelControl5.Name = "PanelControl5"
        Me.PanelControl5.Size = New System.Drawing.Size(903, 49)
        Me.PanelControl5.TabIndex = 12
        '
        'LLActivas
        '
        Me.LLActivas.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.LLActivas.Appearance.Options.UseFont = True
        Me.LLActivas.Location = New System.Drawing.Point(24, 18)
        Me.LLActivas.Name = "LLActivas"
        Me.LLActivas.Size = New System.Drawing.Size(73, 13)
        Me.LLActivas.TabIndex = 11
        Me.LLActivas.Text = "OTs ACTIVAS"
        '
        'BFinalizarActiva
        '
        Me.BFinalizarActiva.Image = CType(resources.GetObject("BFinalizarActiva.Image"), System.Drawing.Image)
        Me.BFinalizarActiva.Location = New System.Drawing.Point(167, 5)
        Me.BFinalizarActiva.Name = "BFinalizarActiva"
        Me.BFinalizarActiva.Size = New System.Drawing.Size(206, 39)
        Me.BFinalizarActiva.TabIndex = 10
        Me.BFinalizarActiva.Text = "Finalizar OT activa"
        '
        'GridActivar
        '
        Me.GridActivar.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridActivar.Location = New System.Drawing.Point(0, 49)
        Me.GridActivar.MainView = Me.GridView2
        Me.GridActivar.Name = "GridActivar"
        Me.GridActivar.Size = New System.Drawing.Size(903, 176)
        Me.GridActivar.TabIndex = 9
        Me.GridActivar.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridView2})
        '
        'GridView2
        '
        Me.GridView2.GridControl = Me.GridActivar
        Me.GridView2.Name = "GridView2"
        Me.GridView2.OptionsBehavior.AllowAddRows = DevExpress.Utils.DefaultBoolean.[False]
        Me.GridView2.OptionsBehavior.AllowDeleteRows = DevExpress.Utils.DefaultBoolean.[False]
        Me.GridView2.OptionsBehavior.Editable = False
        Me.GridView2.OptionsBehavior.ReadOnly = True
        Me.GridView2.OptionsCustomization.AllowGroup = False
        Me.GridView2.OptionsCustomization.AllowSort = False
        Me.GridView2.OptionsSelection.MultiSelect = True
        Me.GridView2.OptionsView.ColumnAutoWidth = False
        Me.GridView2.OptionsView.ShowFooter = True
        Me.GridView2.OptionsView.ShowGroupPanel = False
        Me.GridView2.VertScrollTipFieldName = "COD_FACTURA"
        '
        'PanelControl1
        '
        Me.PanelControl1.Controls.Add(Me.LabelControl1)
        Me.PanelControl1.Controls.Add(Me.BActivarLineas)
        Me.PanelControl1.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelControl1.Location = New System.Drawing.Point(0, 0)
        Me.PanelControl1.Name = "PanelControl1"
        Me.PanelControl1.Size = New System.Drawing.Size(903, 49)
        Me.PanelControl1.TabIndex = 8
        '
        'LabelControl1
        '
        Me.LabelControl1.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.LabelControl1.Appearance.Options.UseFont = True
        Me.LabelControl1.Location = New System.Drawing.Point(24, 18)
        Me.LabelControl1.Name = "LabelControl1"
        Me.LabelControl1.Size = New System.Drawing.Size(108, 13)
        Me.LabelControl1.TabIndex = 12
        Me.LabelControl1.Text = "OTs SECUENCIADAS"
        '
        'BActivarLineas
        '
        Me.BActivarLineas.Image = CType(resources.GetObject("BActivarLineas.Image"), System.Drawing.Image)
        Me.BActivarLineas.Location = New System.Drawing.Point(167, 5)
        Me.BActivarLineas.Name = "BActivarLineas"
        Me.BActivarLineas.Size = New System.Drawing.Size(206, 39)
        Me.BActivarLineas.TabIndex = 9
        Me.BActivarLineas.Text = "Activar siguiente OT en las líneas"
        '
        'FSecuenciarOT
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(921, 645)
        Me.Controls.Add(Me.XtraTabC)
        Me.Controls.Add(Me.PanelTop)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.KeyPreview = True
        Me.Name = "FSecuenciarOT"
        Me.Padding = New System.Windows.Forms.Padding(3)
        Me.Text = "Secuenciar y activar órdenes de trabajo"
        CType(Me.barManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PanelTop, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelTop.ResumeLayout(False)
        CType(Me.GrEstado, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GrEstado.ResumeLayout(False)
        CType(Me.CoEstado.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GrFecha, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GrFecha.ResumeLayout(False)
        CType(Me.TFecha.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.XtraTabC, System.ComponentModel.ISupportInitialize).EndInit()
        Me.XtraTabC.ResumeLayout(False)
        Me.XtraTabPageSecuenciar.ResumeLayout(False)
        CType(Me.SplitContainerControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainerControl1.ResumeLayout(False)
        CType(Me.GridOTs, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PanelControl2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelControl2.ResumeLayout(False)
        Me.PanelControl2.PerformLayout()
        CType(Me.SplitContainerControl2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainerControl2.ResumeLayout(False)
        CType(Me.GridLineas, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridOTsLinea, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PanelControl4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelControl4.ResumeLayout(False)
        Me.PanelControl4.PerformLayout()
        CType(Me.PanelControl3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelControl3.ResumeLayout(False)
        Me.PanelControl3.PerformLayout()
        CType(Me.PanelSecuenciarTop, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelSecuenciarTop.ResumeLayout(False)
        Me.XtraTabPageActivar.ResumeLayout(False)
        CType(Me.SplitCActivacion, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitCActivacion.ResumeLayout(False)
        CType(Me.GridActivas, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PanelControl5, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelControl5.ResumeLayout(False)
        Me.PanelControl5.PerformLayout()
        CType(Me.GridActivar, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PanelControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelControl1.ResumeLayout(False)
        Me.PanelControl1.PerformLayout()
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
    Friend WithEvents BBI_Cerrar As BarButtonItem
    Friend WithEvents BBI_RehacerLista As BarButtonItem
    Friend WithEvents XtraTabC As XtraTabControl
    Friend WithEvents XtraTabPageSecuenciar As XtraTabPage
    Friend WithEvents SplitContainerControl1 As DevExpress.XtraEditors.SplitContainerControl
    Friend WithEvents XtraTabPageActivar As XtraTabPage
    Friend WithEvents PanelTop As DevExpress.XtraEditors.PanelControl
    Friend WithEvents GrFecha As DevExpress.XtraEditors.GroupControl
    Friend WithEvents TFecha As DevExpress.XtraEditors.ButtonEdit
    Friend WithEvents PanelControl2 As DevExpress.XtraEditors.PanelControl
    Friend WithEvents PanelControl3 As DevExpress.XtraEditors.PanelControl
    Friend WithEvents PanelSecuenciarTop As DevExpress.XtraEditors.PanelControl
    Friend WithEvents PanelControl1 As DevExpress.XtraEditors.PanelControl
    Friend WithEvents GridOTs As GridControl
    Friend WithEvents GridView1 As GridView
    Friend WithEvents LOrdenesTrabajo As DevExpress.XtraEditors.LabelControl
    Friend WithEvents SplitContainerControl2 As DevExpress.XtraEditors.SplitContainerControl
    Friend WithEvents PanelControl4 As DevExpress.XtraEditors.PanelControl
    Friend WithEvents LLineaProduccion As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LOtsLinea As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LLineasProduccion As DevExpress.XtraEditors.LabelControl
    Friend WithEvents BAsignarLineaDefecto As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents BBajarLinea As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents BSubirLinea As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents BAsignarLinea As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents GridActivar As GridControl
    Friend WithEvents GridView2 As GridView
    Friend WithEvents BActivarLineas As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents GrEstado As DevExpress.XtraEditors.GroupControl
    Friend WithEvents CoEstado As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents BOtSecuenciar As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents BVerOrdenProduccion As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents GridLineas As GridControl
    Friend WithEvents GridView3 As GridView
    Friend WithEvents GridOTsLinea As GridControl
    Friend WithEvents GridView4 As GridView
    Friend WithEvents SplitCActivacion As DevExpress.XtraEditors.SplitContainerControl
    Friend WithEvents GridActivas As GridControl
    Friend WithEvents GridView5 As GridView
    Friend WithEvents PanelControl5 As DevExpress.XtraEditors.PanelControl
    Friend WithEvents LLActivas As DevExpress.XtraEditors.LabelControl
    Friend WithEvents BFinalizarActiva As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents LabelControl1 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents BOtLineaSecuenciar As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents BVerDetalle As DevExpress.XtraEditors.SimpleButton
End Class

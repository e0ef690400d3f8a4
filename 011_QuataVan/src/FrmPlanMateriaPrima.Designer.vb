Partial Class FrmPlanMateriaPrima
    Inherits DevExpress.XtraEditors.XtraForm

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmPlanMateriaPrima))
        Me.barManager1 = New DevExpress.XtraBars.BarManager(Me.components)
        Me.bar1 = New DevExpress.XtraBars.Bar()
        Me.bar2 = New DevExpress.XtraBars.Bar()
        Me.BBI_RehacerLista = New DevExpress.XtraBars.BarButtonItem()
        Me.BBI_PorcPt = New DevExpress.XtraBars.BarButtonItem()
        Me.BarSubItemMenuOpciones = New DevExpress.XtraBars.BarSubItem()
        Me.BTS_VerPluFormula = New DevExpress.XtraBars.BarToggleSwitchItem()
        Me.BTS_LimpiarPlu = New DevExpress.XtraBars.BarToggleSwitchItem()
        Me.BTS_LimpiarTubo = New DevExpress.XtraBars.BarToggleSwitchItem()
        Me.BBI_Cerrar = New DevExpress.XtraBars.BarButtonItem()
        Me.bar3 = New DevExpress.XtraBars.Bar()
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        Me.BarToggleSwitchItem1 = New DevExpress.XtraBars.BarToggleSwitchItem()
        Me.SplitContainerControl1 = New DevExpress.XtraEditors.SplitContainerControl()
        Me.GridStock = New DevExpress.XtraGrid.GridControl()
        Me.GridView2 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.PanelTop1 = New DevExpress.XtraEditors.PanelControl()
        Me.BForzarTubo = New DevExpress.XtraEditors.SimpleButton()
        Me.BSeleccionarGrupoActual = New DevExpress.XtraEditors.SimpleButton()
        Me.ChVerReservas = New DevExpress.XtraEditors.CheckEdit()
        Me.BAsignarPedido = New DevExpress.XtraEditors.SimpleButton()
        Me.TCamara = New DevExpress.XtraEditors.ButtonEdit()
        Me.LCamara = New System.Windows.Forms.Label()
        Me.BCambiarFechaPrevista = New DevExpress.XtraEditors.SimpleButton()
        Me.BSeleccionarGenericoActual = New DevExpress.XtraEditors.SimpleButton()
        Me.BSeleccionarArticuloActual = New DevExpress.XtraEditors.SimpleButton()
        Me.BSeleccionarTodo = New DevExpress.XtraEditors.SimpleButton()
        Me.TClase = New DevExpress.XtraEditors.ButtonEdit()
        Me.TTipo = New DevExpress.XtraEditors.ButtonEdit()
        Me.LClase = New System.Windows.Forms.Label()
        Me.LTipo = New System.Windows.Forms.Label()
        Me.ChAplicarSoloPtes = New DevExpress.XtraEditors.CheckEdit()
        Me.BAsignarPluMan = New DevExpress.XtraEditors.SimpleButton()
        Me.BAsignarPluAut = New DevExpress.XtraEditors.SimpleButton()
        Me.ChStockMarca = New DevExpress.XtraEditors.CheckEdit()
        Me.ChStockPlu = New DevExpress.XtraEditors.CheckEdit()
        Me.RaAgrupacionStock = New DevExpress.XtraEditors.RadioGroup()
        Me.LStock = New DevExpress.XtraEditors.LabelControl()
        Me.SplitC2 = New DevExpress.XtraEditors.SplitContainerControl()
        Me.GridStockPLU = New DevExpress.XtraGrid.GridControl()
        Me.GridView1 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.PanelControl1 = New DevExpress.XtraEditors.PanelControl()
        Me.LStockPlu = New DevExpress.XtraEditors.LabelControl()
        Me.GridNecesidadesPLU = New DevExpress.XtraGrid.GridControl()
        Me.GridView3 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.PanelControl2 = New DevExpress.XtraEditors.PanelControl()
        Me.BAsignacionAutomatica = New DevExpress.XtraEditors.SimpleButton()
        Me.BAtrasar = New DevExpress.XtraEditors.SimpleButton()
        Me.TIncremento = New DevExpress.XtraEditors.TextEdit()
        Me.BAdelantar = New DevExpress.XtraEditors.SimpleButton()
        Me.BRehacerGridNecesidades = New DevExpress.XtraEditors.SimpleButton()
        Me.TFechaHasta = New DevExpress.XtraEditors.ButtonEdit()
        Me.LabelControl5 = New DevExpress.XtraEditors.LabelControl()
        Me.CoTipoCliente = New DevExpress.XtraEditors.CheckedComboBoxEdit()
        Me.LabelControl4 = New DevExpress.XtraEditors.LabelControl()
        Me.ChPrevisiones = New DevExpress.XtraEditors.CheckEdit()
        Me.ChPedidos = New DevExpress.XtraEditors.CheckEdit()
        Me.LabelControl3 = New DevExpress.XtraEditors.LabelControl()
        Me.BarToggleSwitchItem2 = New DevExpress.XtraBars.BarToggleSwitchItem()
        Me.BarToggleSwitchItem3 = New DevExpress.XtraBars.BarToggleSwitchItem()
        Me.BarToggleSwitchItem4 = New DevExpress.XtraBars.BarToggleSwitchItem()
        CType(Me.barManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SplitContainerControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SplitContainerControl1.Panel1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainerControl1.Panel1.SuspendLayout()
        CType(Me.SplitContainerControl1.Panel2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainerControl1.Panel2.SuspendLayout()
        Me.SplitContainerControl1.SuspendLayout()
        CType(Me.GridStock, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PanelTop1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelTop1.SuspendLayout()
        CType(Me.ChVerReservas.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TCamara.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TClase.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TTipo.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ChAplicarSoloPtes.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ChStockMarca.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ChStockPlu.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RaAgrupacionStock.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SplitC2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SplitC2.Panel1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitC2.Panel1.SuspendLayout()
        CType(Me.SplitC2.Panel2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitC2.Panel2.SuspendLayout()
        Me.SplitC2.SuspendLayout()
        CType(Me.GridStockPLU, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PanelControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelControl1.SuspendLayout()
        CType(Me.GridNecesidadesPLU, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PanelControl2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelControl2.SuspendLayout()
        CType(Me.TIncremento.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TFechaHasta.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CoTipoCliente.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ChPrevisiones.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ChPedidos.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.barManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.BBI_Cerrar, Me.BBI_RehacerLista, Me.BBI_PorcPt, Me.BarSubItemMenuOpciones, Me.BTS_VerPluFormula, Me.BarToggleSwitchItem1, Me.BTS_LimpiarPlu, Me.BTS_LimpiarTubo})
        Me.barManager1.MainMenu = Me.bar2
        Me.barManager1.MaxItemId = 10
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
        Me.bar2.FloatLocation = New System.Drawing.Point(335, 152)
        Me.bar2.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.BBI_RehacerLista), New DevExpress.XtraBars.LinkPersistInfo(Me.BBI_PorcPt), New DevExpress.XtraBars.LinkPersistInfo(Me.BarSubItemMenuOpciones), New DevExpress.XtraBars.LinkPersistInfo(Me.BBI_Cerrar)})
        Me.bar2.OptionsBar.MultiLine = True
        Me.bar2.OptionsBar.UseWholeRow = True
        Me.bar2.Text = "Main menu"
        '
        'BBI_RehacerLista
        '
        Me.BBI_RehacerLista.Caption = "(F5) Rehacer lista"
        Me.BBI_RehacerLista.Id = 1
        Me.BBI_RehacerLista.ImageOptions.SvgImage = Global.QuataVan.My.Resources.Resources.changeview
        Me.BBI_RehacerLista.Name = "BBI_RehacerLista"
        Me.BBI_RehacerLista.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        '
        'BBI_PorcPt
        '
        Me.BBI_PorcPt.Caption = "Asignar % producto terminado"
        Me.BBI_PorcPt.Id = 2
        Me.BBI_PorcPt.Name = "BBI_PorcPt"
        '
        'BarSubItemMenuOpciones
        '
        Me.BarSubItemMenuOpciones.Caption = "Opciones"
        Me.BarSubItemMenuOpciones.Id = 5
        Me.BarSubItemMenuOpciones.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.BTS_VerPluFormula), New DevExpress.XtraBars.LinkPersistInfo(Me.BTS_LimpiarPlu), New DevExpress.XtraBars.LinkPersistInfo(Me.BTS_LimpiarTubo)})
        Me.BarSubItemMenuOpciones.Name = "BarSubItemMenuOpciones"
        '
        'BTS_VerPluFormula
        '
        Me.BTS_VerPluFormula.BindableChecked = True
        Me.BTS_VerPluFormula.Caption = "Ver solo PLU fórmulas"
        Me.BTS_VerPluFormula.Checked = True
        Me.BTS_VerPluFormula.Id = 6
        Me.BTS_VerPluFormula.Name = "BTS_VerPluFormula"
        '
        'BTS_LimpiarPlu
        '
        Me.BTS_LimpiarPlu.Caption = "Limpiar PLU"
        Me.BTS_LimpiarPlu.Id = 8
        Me.BTS_LimpiarPlu.Name = "BTS_LimpiarPlu"
        '
        'BTS_LimpiarTubo
        '
        Me.BTS_LimpiarTubo.Caption = "Limpiar Tubo"
        Me.BTS_LimpiarTubo.Id = 9
        Me.BTS_LimpiarTubo.Name = "BTS_LimpiarTubo"
        '
        'BBI_Cerrar
        '
        Me.BBI_Cerrar.Caption = "Cerrar"
        Me.BBI_Cerrar.Id = 0
        Me.BBI_Cerrar.ImageOptions.SvgImage = Global.QuataVan.My.Resources.Resources.clearheaderandfooter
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
        Me.barDockControlTop.Location = New System.Drawing.Point(4, 4)
        Me.barDockControlTop.Manager = Me.barManager1
        Me.barDockControlTop.Size = New System.Drawing.Size(1319, 45)
        '
        'barDockControlBottom
        '
        Me.barDockControlBottom.CausesValidation = False
        Me.barDockControlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.barDockControlBottom.Location = New System.Drawing.Point(4, 633)
        Me.barDockControlBottom.Manager = Me.barManager1
        Me.barDockControlBottom.Size = New System.Drawing.Size(1319, 20)
        '
        'barDockControlLeft
        '
        Me.barDockControlLeft.CausesValidation = False
        Me.barDockControlLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.barDockControlLeft.Location = New System.Drawing.Point(4, 49)
        Me.barDockControlLeft.Manager = Me.barManager1
        Me.barDockControlLeft.Size = New System.Drawing.Size(0, 584)
        '
        'barDockControlRight
        '
        Me.barDockControlRight.CausesValidation = False
        Me.barDockControlRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.barDockControlRight.Location = New System.Drawing.Point(1323, 49)
        Me.barDockControlRight.Manager = Me.barManager1
        Me.barDockControlRight.Size = New System.Drawing.Size(0, 584)
        '
        'BarToggleSwitchItem1
        '
        Me.BarToggleSwitchItem1.Caption = "Limpiar PLU"
        Me.BarToggleSwitchItem1.Id = 7
        Me.BarToggleSwitchItem1.Name = "BarToggleSwitchItem1"
        '
        'SplitContainerControl1
        '
        Me.SplitContainerControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainerControl1.Horizontal = False
        Me.SplitContainerControl1.Location = New System.Drawing.Point(4, 49)
        Me.SplitContainerControl1.Name = "SplitContainerControl1"
        '
        'SplitContainerControl1.Panel1
        '
        Me.SplitContainerControl1.Panel1.Controls.Add(Me.GridStock)
        Me.SplitContainerControl1.Panel1.Controls.Add(Me.PanelTop1)
        Me.SplitContainerControl1.Panel1.Text = "Panel1"
        '
        'SplitContainerControl1.Panel2
        '
        Me.SplitContainerControl1.Panel2.Controls.Add(Me.SplitC2)
        Me.SplitContainerControl1.Panel2.Text = "Panel2"
        Me.SplitContainerControl1.Size = New System.Drawing.Size(1319, 584)
        Me.SplitContainerControl1.SplitterPosition = 273
        Me.SplitContainerControl1.TabIndex = 4
        '
        'GridStock
        '
        Me.GridStock.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridStock.Font = New System.Drawing.Font("Tahoma", 14.0!)
        Me.GridStock.Location = New System.Drawing.Point(0, 81)
        Me.GridStock.MainView = Me.GridView2
        Me.GridStock.Name = "GridStock"
        Me.GridStock.Size = New System.Drawing.Size(1319, 192)
        Me.GridStock.TabIndex = 19
        Me.GridStock.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridView2})
        '
        'GridView2
        '
        Me.GridView2.GridControl = Me.GridStock
        Me.GridView2.Name = "GridView2"
        Me.GridView2.OptionsBehavior.AllowAddRows = DevExpress.Utils.DefaultBoolean.False
        Me.GridView2.OptionsBehavior.AllowDeleteRows = DevExpress.Utils.DefaultBoolean.False
        Me.GridView2.OptionsBehavior.Editable = False
        Me.GridView2.OptionsBehavior.ReadOnly = True
        Me.GridView2.OptionsSelection.MultiSelect = True
        Me.GridView2.OptionsView.ColumnAutoWidth = False
        Me.GridView2.OptionsView.ShowFooter = True
        Me.GridView2.VertScrollTipFieldName = "COD_FACTURA"
        '
        'PanelTop1
        '
        Me.PanelTop1.Controls.Add(Me.BForzarTubo)
        Me.PanelTop1.Controls.Add(Me.BSeleccionarGrupoActual)
        Me.PanelTop1.Controls.Add(Me.ChVerReservas)
        Me.PanelTop1.Controls.Add(Me.BAsignarPedido)
        Me.PanelTop1.Controls.Add(Me.TCamara)
        Me.PanelTop1.Controls.Add(Me.LCamara)
        Me.PanelTop1.Controls.Add(Me.BCambiarFechaPrevista)
        Me.PanelTop1.Controls.Add(Me.BSeleccionarGenericoActual)
        Me.PanelTop1.Controls.Add(Me.BSeleccionarArticuloActual)
        Me.PanelTop1.Controls.Add(Me.BSeleccionarTodo)
        Me.PanelTop1.Controls.Add(Me.TClase)
        Me.PanelTop1.Controls.Add(Me.TTipo)
        Me.PanelTop1.Controls.Add(Me.LClase)
        Me.PanelTop1.Controls.Add(Me.LTipo)
        Me.PanelTop1.Controls.Add(Me.ChAplicarSoloPtes)
        Me.PanelTop1.Controls.Add(Me.BAsignarPluMan)
        Me.PanelTop1.Controls.Add(Me.BAsignarPluAut)
        Me.PanelTop1.Controls.Add(Me.ChStockMarca)
        Me.PanelTop1.Controls.Add(Me.ChStockPlu)
        Me.PanelTop1.Controls.Add(Me.RaAgrupacionStock)
        Me.PanelTop1.Controls.Add(Me.LStock)
        Me.PanelTop1.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelTop1.Location = New System.Drawing.Point(0, 0)
        Me.PanelTop1.Name = "PanelTop1"
        Me.PanelTop1.Size = New System.Drawing.Size(1319, 81)
        Me.PanelTop1.TabIndex = 0
        '
        'BForzarTubo
        '
        Me.BForzarTubo.Location = New System.Drawing.Point(1036, 49)
        Me.BForzarTubo.Name = "BForzarTubo"
        Me.BForzarTubo.Size = New System.Drawing.Size(165, 32)
        Me.BForzarTubo.TabIndex = 273
        Me.BForzarTubo.Text = "Forzar TUBO"
        '
        'BSeleccionarGrupoActual
        '
        Me.BSeleccionarGrupoActual.ImageOptions.SvgImage = Global.QuataVan.My.Resources.Resources.selectpivottable
        Me.BSeleccionarGrupoActual.Location = New System.Drawing.Point(622, 45)
        Me.BSeleccionarGrupoActual.Name = "BSeleccionarGrupoActual"
        Me.BSeleccionarGrupoActual.Size = New System.Drawing.Size(87, 32)
        Me.BSeleccionarGrupoActual.TabIndex = 272
        Me.BSeleccionarGrupoActual.Text = "Grupo"
        '
        'ChVerReservas
        '
        Me.ChVerReservas.Location = New System.Drawing.Point(1207, 57)
        Me.ChVerReservas.MenuManager = Me.barManager1
        Me.ChVerReservas.Name = "ChVerReservas"
        Me.ChVerReservas.Properties.Caption = "Ver reservas"
        Me.ChVerReservas.Size = New System.Drawing.Size(85, 20)
        Me.ChVerReservas.TabIndex = 271
        '
        'BAsignarPedido
        '
        Me.BAsignarPedido.ImageOptions.SvgImage = CType(resources.GetObject("BAsignarPedido.ImageOptions.SvgImage"), DevExpress.Utils.Svg.SvgImage)
        Me.BAsignarPedido.Location = New System.Drawing.Point(882, 49)
        Me.BAsignarPedido.Name = "BAsignarPedido"
        Me.BAsignarPedido.Size = New System.Drawing.Size(148, 32)
        Me.BAsignarPedido.TabIndex = 270
        Me.BAsignarPedido.Text = "Asignar PEDIDO"
        '
        'TCamara
        '
        Me.TCamara.EditValue = "C171;C081;C181;C182;C055;C102;C092"
        Me.TCamara.Location = New System.Drawing.Point(107, 55)
        Me.TCamara.Name = "TCamara"
        Me.TCamara.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.TCamara.Size = New System.Drawing.Size(247, 20)
        Me.TCamara.TabIndex = 269
        Me.TCamara.Tag = ""
        '
        'LCamara
        '
        Me.LCamara.AutoSize = True
        Me.LCamara.BackColor = System.Drawing.Color.Transparent
        Me.LCamara.Cursor = System.Windows.Forms.Cursors.Default
        Me.LCamara.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LCamara.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LCamara.Location = New System.Drawing.Point(61, 58)
        Me.LCamara.Name = "LCamara"
        Me.LCamara.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LCamara.Size = New System.Drawing.Size(43, 13)
        Me.LCamara.TabIndex = 268
        Me.LCamara.Text = "Cámara"
        '
        'BCambiarFechaPrevista
        '
        Me.BCambiarFechaPrevista.ImageOptions.SvgImage = Global.QuataVan.My.Resources.Resources.expandcollapse
        Me.BCambiarFechaPrevista.Location = New System.Drawing.Point(1036, 16)
        Me.BCambiarFechaPrevista.Name = "BCambiarFechaPrevista"
        Me.BCambiarFechaPrevista.Size = New System.Drawing.Size(165, 32)
        Me.BCambiarFechaPrevista.TabIndex = 267
        Me.BCambiarFechaPrevista.Text = "Cambiar fecha prevista"
        '
        'BSeleccionarGenericoActual
        '
        Me.BSeleccionarGenericoActual.ImageOptions.SvgImage = Global.QuataVan.My.Resources.Resources.selectpivottable
        Me.BSeleccionarGenericoActual.Location = New System.Drawing.Point(532, 45)
        Me.BSeleccionarGenericoActual.Name = "BSeleccionarGenericoActual"
        Me.BSeleccionarGenericoActual.Size = New System.Drawing.Size(87, 32)
        Me.BSeleccionarGenericoActual.TabIndex = 266
        Me.BSeleccionarGenericoActual.Text = "Genérico"
        '
        'BSeleccionarArticuloActual
        '
        Me.BSeleccionarArticuloActual.ImageOptions.SvgImage = Global.QuataVan.My.Resources.Resources.selectpivottable
        Me.BSeleccionarArticuloActual.Location = New System.Drawing.Point(441, 45)
        Me.BSeleccionarArticuloActual.Name = "BSeleccionarArticuloActual"
        Me.BSeleccionarArticuloActual.Size = New System.Drawing.Size(87, 32)
        Me.BSeleccionarArticuloActual.TabIndex = 265
        Me.BSeleccionarArticuloActual.Text = "Artículo"
        '
        'BSeleccionarTodo
        '
        Me.BSeleccionarTodo.ImageOptions.SvgImage = Global.QuataVan.My.Resources.Resources.selectpivottable
        Me.BSeleccionarTodo.Location = New System.Drawing.Point(365, 45)
        Me.BSeleccionarTodo.Name = "BSeleccionarTodo"
        Me.BSeleccionarTodo.Size = New System.Drawing.Size(74, 32)
        Me.BSeleccionarTodo.TabIndex = 264
        Me.BSeleccionarTodo.Text = "Todo"
        '
        'TClase
        '
        Me.TClase.EditValue = ""
        Me.TClase.Location = New System.Drawing.Point(107, 8)
        Me.TClase.Name = "TClase"
        Me.TClase.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.TClase.Size = New System.Drawing.Size(247, 20)
        Me.TClase.TabIndex = 263
        Me.TClase.Tag = ""
        '
        'TTipo
        '
        Me.TTipo.EditValue = "SEMI"
        Me.TTipo.Location = New System.Drawing.Point(107, 32)
        Me.TTipo.Name = "TTipo"
        Me.TTipo.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.TTipo.Size = New System.Drawing.Size(247, 20)
        Me.TTipo.TabIndex = 262
        Me.TTipo.Tag = ""
        '
        'LClase
        '
        Me.LClase.AutoSize = True
        Me.LClase.BackColor = System.Drawing.Color.Transparent
        Me.LClase.Cursor = System.Windows.Forms.Cursors.Default
        Me.LClase.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LClase.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LClase.Location = New System.Drawing.Point(61, 11)
        Me.LClase.Name = "LClase"
        Me.LClase.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LClase.Size = New System.Drawing.Size(33, 13)
        Me.LClase.TabIndex = 261
        Me.LClase.Text = "Clase"
        '
        'LTipo
        '
        Me.LTipo.AutoSize = True
        Me.LTipo.BackColor = System.Drawing.Color.Transparent
        Me.LTipo.Cursor = System.Windows.Forms.Cursors.Default
        Me.LTipo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LTipo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LTipo.Location = New System.Drawing.Point(61, 35)
        Me.LTipo.Name = "LTipo"
        Me.LTipo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LTipo.Size = New System.Drawing.Size(28, 13)
        Me.LTipo.TabIndex = 260
        Me.LTipo.Text = "Tipo"
        '
        'ChAplicarSoloPtes
        '
        Me.ChAplicarSoloPtes.EditValue = True
        Me.ChAplicarSoloPtes.Location = New System.Drawing.Point(717, 54)
        Me.ChAplicarSoloPtes.MenuManager = Me.barManager1
        Me.ChAplicarSoloPtes.Name = "ChAplicarSoloPtes"
        Me.ChAplicarSoloPtes.Properties.Caption = "Sólo pendientes de asignar"
        Me.ChAplicarSoloPtes.Size = New System.Drawing.Size(159, 20)
        Me.ChAplicarSoloPtes.TabIndex = 22
        '
        'BAsignarPluMan
        '
        Me.BAsignarPluMan.ImageOptions.SvgImage = Global.QuataVan.My.Resources.Resources.handtool
        Me.BAsignarPluMan.Location = New System.Drawing.Point(882, 16)
        Me.BAsignarPluMan.Name = "BAsignarPluMan"
        Me.BAsignarPluMan.Size = New System.Drawing.Size(148, 32)
        Me.BAsignarPluMan.TabIndex = 21
        Me.BAsignarPluMan.Text = "Asignar PLU manual"
        '
        'BAsignarPluAut
        '
        Me.BAsignarPluAut.ImageOptions.SvgImage = Global.QuataVan.My.Resources.Resources.bo_unknown
        Me.BAsignarPluAut.Location = New System.Drawing.Point(717, 16)
        Me.BAsignarPluAut.Name = "BAsignarPluAut"
        Me.BAsignarPluAut.Size = New System.Drawing.Size(159, 32)
        Me.BAsignarPluAut.TabIndex = 20
        Me.BAsignarPluAut.Text = "Asignar PLU automático"
        '
        'ChStockMarca
        '
        Me.ChStockMarca.Location = New System.Drawing.Point(585, 24)
        Me.ChStockMarca.MenuManager = Me.barManager1
        Me.ChStockMarca.Name = "ChStockMarca"
        Me.ChStockMarca.Properties.Caption = "Mostrar MARCA"
        Me.ChStockMarca.Size = New System.Drawing.Size(124, 20)
        Me.ChStockMarca.TabIndex = 5
        Me.ChStockMarca.Visible = False
        '
        'ChStockPlu
        '
        Me.ChStockPlu.Location = New System.Drawing.Point(585, 5)
        Me.ChStockPlu.MenuManager = Me.barManager1
        Me.ChStockPlu.Name = "ChStockPlu"
        Me.ChStockPlu.Properties.Caption = "Mostrar PLU final"
        Me.ChStockPlu.Size = New System.Drawing.Size(124, 20)
        Me.ChStockPlu.TabIndex = 4
        Me.ChStockPlu.Visible = False
        '
        'RaAgrupacionStock
        '
        Me.RaAgrupacionStock.Location = New System.Drawing.Point(365, 5)
        Me.RaAgrupacionStock.MenuManager = Me.barManager1
        Me.RaAgrupacionStock.Name = "RaAgrupacionStock"
        Me.RaAgrupacionStock.Properties.Items.AddRange(New DevExpress.XtraEditors.Controls.RadioGroupItem() {New DevExpress.XtraEditors.Controls.RadioGroupItem(Nothing, "Por ID"), New DevExpress.XtraEditors.Controls.RadioGroupItem(Nothing, "Por SSCC"), New DevExpress.XtraEditors.Controls.RadioGroupItem(Nothing, "Totales")})
        Me.RaAgrupacionStock.Size = New System.Drawing.Size(214, 38)
        Me.RaAgrupacionStock.TabIndex = 3
        '
        'LStock
        '
        Me.LStock.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.LStock.Appearance.Options.UseFont = True
        Me.LStock.Location = New System.Drawing.Point(11, 9)
        Me.LStock.Name = "LStock"
        Me.LStock.Size = New System.Drawing.Size(37, 13)
        Me.LStock.TabIndex = 0
        Me.LStock.Text = "STOCK"
        '
        'SplitC2
        '
        Me.SplitC2.Collapsed = True
        Me.SplitC2.CollapsePanel = DevExpress.XtraEditors.SplitCollapsePanel.Panel1
        Me.SplitC2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitC2.Location = New System.Drawing.Point(0, 0)
        Me.SplitC2.Name = "SplitC2"
        '
        'SplitC2.Panel1
        '
        Me.SplitC2.Panel1.Controls.Add(Me.GridStockPLU)
        Me.SplitC2.Panel1.Controls.Add(Me.PanelControl1)
        Me.SplitC2.Panel1.Text = "Panel1"
        '
        'SplitC2.Panel2
        '
        Me.SplitC2.Panel2.Controls.Add(Me.GridNecesidadesPLU)
        Me.SplitC2.Panel2.Controls.Add(Me.PanelControl2)
        Me.SplitC2.Panel2.Text = "Panel2"
        Me.SplitC2.Size = New System.Drawing.Size(1319, 301)
        Me.SplitC2.SplitterPosition = 447
        Me.SplitC2.TabIndex = 5
        '
        'GridStockPLU
        '
        Me.GridStockPLU.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridStockPLU.Font = New System.Drawing.Font("Tahoma", 14.0!)
        Me.GridStockPLU.Location = New System.Drawing.Point(0, 32)
        Me.GridStockPLU.MainView = Me.GridView1
        Me.GridStockPLU.Name = "GridStockPLU"
        Me.GridStockPLU.Size = New System.Drawing.Size(0, 0)
        Me.GridStockPLU.TabIndex = 19
        Me.GridStockPLU.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridView1})
        '
        'GridView1
        '
        Me.GridView1.GridControl = Me.GridStockPLU
        Me.GridView1.Name = "GridView1"
        Me.GridView1.OptionsBehavior.AllowAddRows = DevExpress.Utils.DefaultBoolean.False
        Me.GridView1.OptionsBehavior.AllowDeleteRows = DevExpress.Utils.DefaultBoolean.False
        Me.GridView1.OptionsBehavior.Editable = False
        Me.GridView1.OptionsBehavior.ReadOnly = True
        Me.GridView1.OptionsSelection.MultiSelect = True
        Me.GridView1.OptionsView.ColumnAutoWidth = False
        Me.GridView1.OptionsView.ShowFooter = True
        Me.GridView1.VertScrollTipFieldName = "COD_FACTURA"
        '
        'PanelControl1
        '
        Me.PanelControl1.Controls.Add(Me.LStockPlu)
        Me.PanelControl1.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelControl1.Location = New System.Drawing.Point(0, 0)
        Me.PanelControl1.Name = "PanelControl1"
        Me.PanelControl1.Size = New System.Drawing.Size(0, 32)
        Me.PanelControl1.TabIndex = 1
        '
        'LStockPlu
        '
        Me.LStockPlu.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.LStockPlu.Appearance.Options.UseFont = True
        Me.LStockPlu.Location = New System.Drawing.Point(10, 10)
        Me.LStockPlu.Name = "LStockPlu"
        Me.LStockPlu.Size = New System.Drawing.Size(60, 13)
        Me.LStockPlu.TabIndex = 1
        Me.LStockPlu.Text = "STOCK PLU"
        '
        'GridNecesidadesPLU
        '
        Me.GridNecesidadesPLU.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridNecesidadesPLU.Font = New System.Drawing.Font("Tahoma", 14.0!)
        Me.GridNecesidadesPLU.Location = New System.Drawing.Point(0, 32)
        Me.GridNecesidadesPLU.MainView = Me.GridView3
        Me.GridNecesidadesPLU.Name = "GridNecesidadesPLU"
        Me.GridNecesidadesPLU.Size = New System.Drawing.Size(1309, 269)
        Me.GridNecesidadesPLU.TabIndex = 19
        Me.GridNecesidadesPLU.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridView3})
        '
        'GridView3
        '
        Me.GridView3.GridControl = Me.GridNecesidadesPLU
        Me.GridView3.Name = "GridView3"
        Me.GridView3.OptionsBehavior.AllowAddRows = DevExpress.Utils.DefaultBoolean.False
        Me.GridView3.OptionsBehavior.AllowDeleteRows = DevExpress.Utils.DefaultBoolean.False
        Me.GridView3.OptionsBehavior.Editable = False
        Me.GridView3.OptionsBehavior.ReadOnly = True
        Me.GridView3.OptionsSelection.MultiSelect = True
        Me.GridView3.OptionsView.ColumnAutoWidth = False
        Me.GridView3.OptionsView.ShowFooter = True
        Me.GridView3.VertScrollTipFieldName = "COD_FACTURA"
        '
        'PanelControl2
        '
        Me.PanelControl2.Controls.Add(Me.BAsignacionAutomatica)
        Me.PanelControl2.Controls.Add(Me.BAtrasar)
        Me.PanelControl2.Controls.Add(Me.TIncremento)
        Me.PanelControl2.Controls.Add(Me.BAdelantar)
        Me.PanelControl2.Controls.Add(Me.BRehacerGridNecesidades)
        Me.PanelControl2.Controls.Add(Me.TFechaHasta)
        Me.PanelControl2.Controls.Add(Me.LabelControl5)
        Me.PanelControl2.Controls.Add(Me.CoTipoCliente)
        Me.PanelControl2.Controls.Add(Me.LabelControl4)
        Me.PanelControl2.Controls.Add(Me.ChPrevisiones)
        Me.PanelControl2.Controls.Add(Me.ChPedidos)
        Me.PanelControl2.Controls.Add(Me.LabelControl3)
        Me.PanelControl2.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelControl2.Location = New System.Drawing.Point(0, 0)
        Me.PanelControl2.Name = "PanelControl2"
        Me.PanelControl2.Size = New System.Drawing.Size(1309, 32)
        Me.PanelControl2.TabIndex = 1
        '
        'BAsignacionAutomatica
        '
        Me.BAsignacionAutomatica.ImageOptions.Location = DevExpress.XtraEditors.ImageLocation.MiddleLeft
        Me.BAsignacionAutomatica.ImageOptions.SvgImage = Global.QuataVan.My.Resources.Resources.bo_unknown1
        Me.BAsignacionAutomatica.Location = New System.Drawing.Point(355, 0)
        Me.BAsignacionAutomatica.Name = "BAsignacionAutomatica"
        Me.BAsignacionAutomatica.Size = New System.Drawing.Size(163, 32)
        Me.BAsignacionAutomatica.TabIndex = 25
        Me.BAsignacionAutomatica.Text = "Asignación automática"
        '
        'BAtrasar
        '
        Me.BAtrasar.ImageOptions.Location = DevExpress.XtraEditors.ImageLocation.MiddleRight
        Me.BAtrasar.ImageOptions.SvgImage = Global.QuataVan.My.Resources.Resources.next1
        Me.BAtrasar.Location = New System.Drawing.Point(666, 0)
        Me.BAtrasar.Name = "BAtrasar"
        Me.BAtrasar.Size = New System.Drawing.Size(57, 32)
        Me.BAtrasar.TabIndex = 24
        '
        'TIncremento
        '
        Me.TIncremento.EditValue = "20%"
        Me.TIncremento.Location = New System.Drawing.Point(598, 7)
        Me.TIncremento.MenuManager = Me.barManager1
        Me.TIncremento.Name = "TIncremento"
        Me.TIncremento.Properties.Appearance.Options.UseTextOptions = True
        Me.TIncremento.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.TIncremento.Size = New System.Drawing.Size(65, 20)
        Me.TIncremento.TabIndex = 23
        '
        'BAdelantar
        '
        Me.BAdelantar.ImageOptions.Location = DevExpress.XtraEditors.ImageLocation.MiddleRight
        Me.BAdelantar.ImageOptions.SvgImage = Global.QuataVan.My.Resources.Resources.prev
        Me.BAdelantar.Location = New System.Drawing.Point(538, 0)
        Me.BAdelantar.Name = "BAdelantar"
        Me.BAdelantar.Size = New System.Drawing.Size(57, 32)
        Me.BAdelantar.TabIndex = 22
        '
        'BRehacerGridNecesidades
        '
        Me.BRehacerGridNecesidades.ImageOptions.Location = DevExpress.XtraEditors.ImageLocation.MiddleRight
        Me.BRehacerGridNecesidades.ImageOptions.SvgImage = Global.QuataVan.My.Resources.Resources.changeview1
        Me.BRehacerGridNecesidades.Location = New System.Drawing.Point(0, 0)
        Me.BRehacerGridNecesidades.Name = "BRehacerGridNecesidades"
        Me.BRehacerGridNecesidades.Size = New System.Drawing.Size(57, 32)
        Me.BRehacerGridNecesidades.TabIndex = 21
        '
        'TFechaHasta
        '
        Me.TFechaHasta.Location = New System.Drawing.Point(247, 6)
        Me.TFechaHasta.MenuManager = Me.barManager1
        Me.TFechaHasta.Name = "TFechaHasta"
        Me.TFechaHasta.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.TFechaHasta.Size = New System.Drawing.Size(81, 20)
        Me.TFechaHasta.TabIndex = 7
        '
        'LabelControl5
        '
        Me.LabelControl5.Location = New System.Drawing.Point(183, 9)
        Me.LabelControl5.Name = "LabelControl5"
        Me.LabelControl5.Size = New System.Drawing.Size(59, 13)
        Me.LabelControl5.TabIndex = 6
        Me.LabelControl5.Text = "Fecha hasta"
        '
        'CoTipoCliente
        '
        Me.CoTipoCliente.Location = New System.Drawing.Point(911, 6)
        Me.CoTipoCliente.MenuManager = Me.barManager1
        Me.CoTipoCliente.Name = "CoTipoCliente"
        Me.CoTipoCliente.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.CoTipoCliente.Size = New System.Drawing.Size(67, 20)
        Me.CoTipoCliente.TabIndex = 5
        Me.CoTipoCliente.Visible = False
        '
        'LabelControl4
        '
        Me.LabelControl4.Location = New System.Drawing.Point(851, 9)
        Me.LabelControl4.Name = "LabelControl4"
        Me.LabelControl4.Size = New System.Drawing.Size(54, 13)
        Me.LabelControl4.TabIndex = 4
        Me.LabelControl4.Text = "Tipo cliente"
        Me.LabelControl4.Visible = False
        '
        'ChPrevisiones
        '
        Me.ChPrevisiones.EditValue = True
        Me.ChPrevisiones.Location = New System.Drawing.Point(1065, 6)
        Me.ChPrevisiones.MenuManager = Me.barManager1
        Me.ChPrevisiones.Name = "ChPrevisiones"
        Me.ChPrevisiones.Properties.Caption = "Previsiones"
        Me.ChPrevisiones.Size = New System.Drawing.Size(75, 20)
        Me.ChPrevisiones.TabIndex = 3
        Me.ChPrevisiones.Visible = False
        '
        'ChPedidos
        '
        Me.ChPedidos.EditValue = True
        Me.ChPedidos.Location = New System.Drawing.Point(984, 6)
        Me.ChPedidos.MenuManager = Me.barManager1
        Me.ChPedidos.Name = "ChPedidos"
        Me.ChPedidos.Properties.Caption = "Pedidos"
        Me.ChPedidos.Size = New System.Drawing.Size(75, 20)
        Me.ChPedidos.TabIndex = 2
        Me.ChPedidos.Visible = False
        '
        'LabelControl3
        '
        Me.LabelControl3.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.LabelControl3.Appearance.Options.UseFont = True
        Me.LabelControl3.Location = New System.Drawing.Point(63, 10)
        Me.LabelControl3.Name = "LabelControl3"
        Me.LabelControl3.Size = New System.Drawing.Size(99, 13)
        Me.LabelControl3.TabIndex = 1
        Me.LabelControl3.Text = "NECESIDADES PLU"
        '
        'BarToggleSwitchItem2
        '
        Me.BarToggleSwitchItem2.Caption = "Limpiar PLU"
        Me.BarToggleSwitchItem2.Id = 8
        Me.BarToggleSwitchItem2.Name = "BarToggleSwitchItem2"
        '
        'BarToggleSwitchItem3
        '
        Me.BarToggleSwitchItem3.Caption = "Limpiar PLU"
        Me.BarToggleSwitchItem3.Id = 8
        Me.BarToggleSwitchItem3.Name = "BarToggleSwitchItem3"
        '
        'BarToggleSwitchItem4
        '
        Me.BarToggleSwitchItem4.Caption = "Limpiar PLU"
        Me.BarToggleSwitchItem4.Id = 8
        Me.BarToggleSwitchItem4.Name = "BarToggleSwitchItem4"
        '
        'FrmPlanMateriaPrima
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1327, 657)
        Me.Controls.Add(Me.SplitContainerControl1)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.KeyPreview = True
        Me.Name = "FrmPlanMateriaPrima"
        Me.Padding = New System.Windows.Forms.Padding(4)
        Me.Text = "Planificación de materia prima"
        CType(Me.barManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SplitContainerControl1.Panel1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainerControl1.Panel1.ResumeLayout(False)
        CType(Me.SplitContainerControl1.Panel2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainerControl1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainerControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainerControl1.ResumeLayout(False)
        CType(Me.GridStock, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PanelTop1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelTop1.ResumeLayout(False)
        Me.PanelTop1.PerformLayout()
        CType(Me.ChVerReservas.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TCamara.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TClase.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TTipo.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ChAplicarSoloPtes.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ChStockMarca.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ChStockPlu.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RaAgrupacionStock.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SplitC2.Panel1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitC2.Panel1.ResumeLayout(False)
        CType(Me.SplitC2.Panel2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitC2.Panel2.ResumeLayout(False)
        CType(Me.SplitC2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitC2.ResumeLayout(False)
        CType(Me.GridStockPLU, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PanelControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelControl1.ResumeLayout(False)
        Me.PanelControl1.PerformLayout()
        CType(Me.GridNecesidadesPLU, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PanelControl2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelControl2.ResumeLayout(False)
        Me.PanelControl2.PerformLayout()
        CType(Me.TIncremento.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TFechaHasta.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CoTipoCliente.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ChPrevisiones.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ChPedidos.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class

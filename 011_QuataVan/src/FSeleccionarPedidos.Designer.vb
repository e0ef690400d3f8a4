<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class FSeleccionarPedidos
    Inherits DevExpress.XtraEditors.XtraForm

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FSeleccionarPedidos))
        Me.BarManager1 = New DevExpress.XtraBars.BarManager()
        Me.Bar1 = New DevExpress.XtraBars.Bar()
        Me.Bar2 = New DevExpress.XtraBars.Bar()
        Me.BBI_RellenaLista = New DevExpress.XtraBars.BarButtonItem()
        Me.BBI_ImportarPrevPed = New DevExpress.XtraBars.BarButtonItem()
        Me.BarSubItem1 = New DevExpress.XtraBars.BarSubItem()
        Me.ChMostrarFases = New DevExpress.XtraBars.BarCheckItem()
        Me.BBI_Aceptar = New DevExpress.XtraBars.BarButtonItem()
        Me.BBI_Cancelar = New DevExpress.XtraBars.BarButtonItem()
        Me.Bar3 = New DevExpress.XtraBars.Bar()
        Me.LLista = New DevExpress.XtraBars.BarStaticItem()
        Me.CoLista = New DevExpress.XtraBars.BarEditItem()
        Me.RepositoryItemComboBox1 = New DevExpress.XtraEditors.Repository.RepositoryItemComboBox()
        Me.CoListaPrevision = New DevExpress.XtraBars.BarEditItem()
        Me.RepositoryItemComboBox2 = New DevExpress.XtraEditors.Repository.RepositoryItemComboBox()
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        Me.BBI_Grabar = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem1 = New DevExpress.XtraBars.BarButtonItem()
        Me.BBI_MostrarFases = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem2 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarSubItem2 = New DevExpress.XtraBars.BarSubItem()
        Me.BBI_Imprimir = New DevExpress.XtraBars.BarButtonItem()
        Me.BBI_VistaPrevia = New DevExpress.XtraBars.BarButtonItem()
        Me.PanelTopFiltros = New DevExpress.XtraEditors.PanelControl()
        Me.GrOrigenDato = New DevExpress.XtraEditors.GroupControl()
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
        Me.GrSeleccion = New DevExpress.XtraEditors.GroupControl()
        Me.LLSeleccionPales = New DevExpress.XtraEditors.LabelControl()
        Me.LSeleccionPales = New DevExpress.XtraEditors.LabelControl()
        Me.LLSeleccionBarquetas = New DevExpress.XtraEditors.LabelControl()
        Me.LSeleccionBarquetas = New DevExpress.XtraEditors.LabelControl()
        Me.LLSeleccionCajas = New DevExpress.XtraEditors.LabelControl()
        Me.LSeleccionCajas = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl1 = New DevExpress.XtraEditors.LabelControl()
        Me.LSeleccionNumero = New DevExpress.XtraEditors.LabelControl()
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
        Me.GridPedidos = New DevExpress.XtraGrid.GridControl()
        Me.GridView1 = New DevExpress.XtraGrid.Views.Grid.GridView()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemComboBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemComboBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PanelTopFiltros, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelTopFiltros.SuspendLayout()
        CType(Me.GrOrigenDato, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GrOrigenDato.SuspendLayout()
        CType(Me.ChOrigenPedido.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ChOrigenPrevision.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GrCliente, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GrCliente.SuspendLayout()
        CType(Me.ChOmitirCero.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TTipoCliente.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TCentro.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TCliente.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GrSeleccion, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GrSeleccion.SuspendLayout()
        CType(Me.GrArticulo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GrArticulo.SuspendLayout()
        CType(Me.TFamilia.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TTipoArticulo.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TClase.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TArticulo.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridPedidos, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.BarManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.BBI_Aceptar, Me.BBI_Cancelar, Me.BBI_Grabar, Me.BarButtonItem1, Me.BarSubItem1, Me.BBI_MostrarFases, Me.ChMostrarFases, Me.BarButtonItem2, Me.BarSubItem2, Me.BBI_Imprimir, Me.BBI_VistaPrevia, Me.LLista, Me.CoLista, Me.BBI_RellenaLista, Me.CoListaPrevision, Me.BBI_ImportarPrevPed})
        Me.BarManager1.MainMenu = Me.Bar2
        Me.BarManager1.MaxItemId = 16
        Me.BarManager1.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemComboBox1, Me.RepositoryItemComboBox2})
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
        Me.Bar2.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.BBI_RellenaLista), New DevExpress.XtraBars.LinkPersistInfo(Me.BBI_ImportarPrevPed, True), New DevExpress.XtraBars.LinkPersistInfo(Me.BarSubItem1, True), New DevExpress.XtraBars.LinkPersistInfo(Me.BBI_Aceptar, True), New DevExpress.XtraBars.LinkPersistInfo(Me.BBI_Cancelar)})
        Me.Bar2.OptionsBar.MultiLine = True
        Me.Bar2.OptionsBar.UseWholeRow = True
        Me.Bar2.Text = "Menú principal"
        '
        'BBI_RellenaLista
        '
        Me.BBI_RellenaLista.Caption = "(F5) Rellena lista"
        Me.BBI_RellenaLista.Id = 13
        Me.BBI_RellenaLista.ImageOptions.Image = CType(resources.GetObject("BBI_RellenaLista.ImageOptions.Image"), System.Drawing.Image)
        Me.BBI_RellenaLista.ImageOptions.LargeImage = CType(resources.GetObject("BBI_RellenaLista.ImageOptions.LargeImage"), System.Drawing.Image)
        Me.BBI_RellenaLista.Name = "BBI_RellenaLista"
        Me.BBI_RellenaLista.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        '
        'BBI_ImportarPrevPed
        '
        Me.BBI_ImportarPrevPed.Caption = "Importar previsiones y pedidos"
        Me.BBI_ImportarPrevPed.Id = 15
        Me.BBI_ImportarPrevPed.Name = "BBI_ImportarPrevPed"
        '
        'BarSubItem1
        '
        Me.BarSubItem1.Caption = "Opciones"
        Me.BarSubItem1.Id = 4
        Me.BarSubItem1.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.ChMostrarFases)})
        Me.BarSubItem1.Name = "BarSubItem1"
        '
        'ChMostrarFases
        '
        Me.ChMostrarFases.BindableChecked = True
        Me.ChMostrarFases.Caption = "Mostrar fases"
        Me.ChMostrarFases.Checked = True
        Me.ChMostrarFases.Id = 6
        Me.ChMostrarFases.Name = "ChMostrarFases"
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
        Me.Bar3.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.LLista), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.Width, Me.CoLista, "", False, True, True, 144), New DevExpress.XtraBars.LinkPersistInfo(Me.CoListaPrevision)})
        Me.Bar3.OptionsBar.AllowQuickCustomization = False
        Me.Bar3.OptionsBar.DrawDragBorder = False
        Me.Bar3.OptionsBar.UseWholeRow = True
        Me.Bar3.Text = "Barra de estado"
        '
        'LLista
        '
        Me.LLista.Caption = "Listado"
        Me.LLista.Id = 11
        Me.LLista.Name = "LLista"
        '
        'CoLista
        '
        Me.CoLista.Caption = "BarEditItem1"
        Me.CoLista.Edit = Me.RepositoryItemComboBox1
        Me.CoLista.Id = 12
        Me.CoLista.Name = "CoLista"
        '
        'RepositoryItemComboBox1
        '
        Me.RepositoryItemComboBox1.AutoHeight = False
        Me.RepositoryItemComboBox1.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RepositoryItemComboBox1.Name = "RepositoryItemComboBox1"
        '
        'CoListaPrevision
        '
        Me.CoListaPrevision.Caption = "BarEditItem1"
        Me.CoListaPrevision.Edit = Me.RepositoryItemComboBox2
        Me.CoListaPrevision.Id = 14
        Me.CoListaPrevision.Name = "CoListaPrevision"
        Me.CoListaPrevision.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        '
        'RepositoryItemComboBox2
        '
        Me.RepositoryItemComboBox2.AutoHeight = False
        Me.RepositoryItemComboBox2.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RepositoryItemComboBox2.Name = "RepositoryItemComboBox2"
        '
        'barDockControlTop
        '
        Me.barDockControlTop.CausesValidation = False
        Me.barDockControlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.barDockControlTop.Location = New System.Drawing.Point(0, 0)
        Me.barDockControlTop.Manager = Me.BarManager1
        Me.barDockControlTop.Size = New System.Drawing.Size(1008, 53)
        '
        'barDockControlBottom
        '
        Me.barDockControlBottom.CausesValidation = False
        Me.barDockControlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.barDockControlBottom.Location = New System.Drawing.Point(0, 704)
        Me.barDockControlBottom.Manager = Me.BarManager1
        Me.barDockControlBottom.Size = New System.Drawing.Size(1008, 25)
        '
        'barDockControlLeft
        '
        Me.barDockControlLeft.CausesValidation = False
        Me.barDockControlLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.barDockControlLeft.Location = New System.Drawing.Point(0, 53)
        Me.barDockControlLeft.Manager = Me.BarManager1
        Me.barDockControlLeft.Size = New System.Drawing.Size(0, 651)
        '
        'barDockControlRight
        '
        Me.barDockControlRight.CausesValidation = False
        Me.barDockControlRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.barDockControlRight.Location = New System.Drawing.Point(1008, 53)
        Me.barDockControlRight.Manager = Me.BarManager1
        Me.barDockControlRight.Size = New System.Drawing.Size(0, 651)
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
        'PanelTopFiltros
        '
        Me.PanelTopFiltros.Controls.Add(Me.GrOrigenDato)
        Me.PanelTopFiltros.Controls.Add(Me.GrCliente)
        Me.PanelTopFiltros.Controls.Add(Me.GrSeleccion)
        Me.PanelTopFiltros.Controls.Add(Me.GrArticulo)
        Me.PanelTopFiltros.Controls.Add(Me.GrFecha)
        Me.PanelTopFiltros.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelTopFiltros.Location = New System.Drawing.Point(0, 53)
        Me.PanelTopFiltros.Name = "PanelTopFiltros"
        Me.PanelTopFiltros.Size = New System.Drawing.Size(1008, 162)
        Me.PanelTopFiltros.TabIndex = 4
        '
        'GrOrigenDato
        '
        Me.GrOrigenDato.Controls.Add(Me.ChOrigenPedido)
        Me.GrOrigenDato.Controls.Add(Me.ChOrigenPrevision)
        Me.GrOrigenDato.Location = New System.Drawing.Point(744, 15)
        Me.GrOrigenDato.Name = "GrOrigenDato"
        Me.GrOrigenDato.Size = New System.Drawing.Size(110, 71)
        Me.GrOrigenDato.TabIndex = 16
        Me.GrOrigenDato.Text = "Origen de datos"
        '
        'ChOrigenPedido
        '
        Me.ChOrigenPedido.EditValue = True
        Me.ChOrigenPedido.Location = New System.Drawing.Point(5, 47)
        Me.ChOrigenPedido.MenuManager = Me.BarManager1
        Me.ChOrigenPedido.Name = "ChOrigenPedido"
        Me.ChOrigenPedido.Properties.Caption = "Pedidos"
        Me.ChOrigenPedido.Size = New System.Drawing.Size(75, 19)
        Me.ChOrigenPedido.TabIndex = 1
        '
        'ChOrigenPrevision
        '
        Me.ChOrigenPrevision.EditValue = True
        Me.ChOrigenPrevision.Location = New System.Drawing.Point(5, 25)
        Me.ChOrigenPrevision.MenuManager = Me.BarManager1
        Me.ChOrigenPrevision.Name = "ChOrigenPrevision"
        Me.ChOrigenPrevision.Properties.Caption = "Previsiones"
        Me.ChOrigenPrevision.Size = New System.Drawing.Size(75, 19)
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
        Me.GrCliente.Location = New System.Drawing.Point(561, 15)
        Me.GrCliente.Name = "GrCliente"
        Me.GrCliente.Size = New System.Drawing.Size(177, 141)
        Me.GrCliente.TabIndex = 11
        Me.GrCliente.Text = "Cliente"
        '
        'ChOmitirCero
        '
        Me.ChOmitirCero.EditValue = True
        Me.ChOmitirCero.Location = New System.Drawing.Point(14, 111)
        Me.ChOmitirCero.MenuManager = Me.BarManager1
        Me.ChOmitirCero.Name = "ChOmitirCero"
        Me.ChOmitirCero.Properties.Caption = "Omitir líneas a cero"
        Me.ChOmitirCero.Size = New System.Drawing.Size(137, 19)
        Me.ChOmitirCero.TabIndex = 6
        '
        'TTipoCliente
        '
        Me.TTipoCliente.EditValue = ""
        Me.TTipoCliente.Location = New System.Drawing.Point(65, 77)
        Me.TTipoCliente.MenuManager = Me.BarManager1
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
        Me.TCentro.MenuManager = Me.BarManager1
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
        Me.TCliente.MenuManager = Me.BarManager1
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
        'GrSeleccion
        '
        Me.GrSeleccion.Controls.Add(Me.LLSeleccionPales)
        Me.GrSeleccion.Controls.Add(Me.LSeleccionPales)
        Me.GrSeleccion.Controls.Add(Me.LLSeleccionBarquetas)
        Me.GrSeleccion.Controls.Add(Me.LSeleccionBarquetas)
        Me.GrSeleccion.Controls.Add(Me.LLSeleccionCajas)
        Me.GrSeleccion.Controls.Add(Me.LSeleccionCajas)
        Me.GrSeleccion.Controls.Add(Me.LabelControl1)
        Me.GrSeleccion.Controls.Add(Me.LSeleccionNumero)
        Me.GrSeleccion.Location = New System.Drawing.Point(12, 103)
        Me.GrSeleccion.Name = "GrSeleccion"
        Me.GrSeleccion.Size = New System.Drawing.Size(360, 53)
        Me.GrSeleccion.TabIndex = 10
        Me.GrSeleccion.Text = "Selección"
        '
        'LLSeleccionPales
        '
        Me.LLSeleccionPales.Appearance.ForeColor = System.Drawing.Color.Green
        Me.LLSeleccionPales.Appearance.Options.UseForeColor = True
        Me.LLSeleccionPales.Location = New System.Drawing.Point(318, 29)
        Me.LLSeleccionPales.Name = "LLSeleccionPales"
        Me.LLSeleccionPales.Size = New System.Drawing.Size(25, 13)
        Me.LLSeleccionPales.TabIndex = 10
        Me.LLSeleccionPales.Text = "palés"
        '
        'LSeleccionPales
        '
        Me.LSeleccionPales.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.LSeleccionPales.Appearance.ForeColor = System.Drawing.Color.Green
        Me.LSeleccionPales.Appearance.Options.UseFont = True
        Me.LSeleccionPales.Appearance.Options.UseForeColor = True
        Me.LSeleccionPales.Location = New System.Drawing.Point(284, 28)
        Me.LSeleccionPales.Name = "LSeleccionPales"
        Me.LSeleccionPales.Size = New System.Drawing.Size(8, 14)
        Me.LSeleccionPales.TabIndex = 9
        Me.LSeleccionPales.Text = "0"
        '
        'LLSeleccionBarquetas
        '
        Me.LLSeleccionBarquetas.Location = New System.Drawing.Point(230, 30)
        Me.LLSeleccionBarquetas.Name = "LLSeleccionBarquetas"
        Me.LLSeleccionBarquetas.Size = New System.Drawing.Size(26, 13)
        Me.LLSeleccionBarquetas.TabIndex = 8
        Me.LLSeleccionBarquetas.Text = "bqta."
        '
        'LSeleccionBarquetas
        '
        Me.LSeleccionBarquetas.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.LSeleccionBarquetas.Appearance.Options.UseFont = True
        Me.LSeleccionBarquetas.Location = New System.Drawing.Point(188, 29)
        Me.LSeleccionBarquetas.Name = "LSeleccionBarquetas"
        Me.LSeleccionBarquetas.Size = New System.Drawing.Size(8, 14)
        Me.LSeleccionBarquetas.TabIndex = 7
        Me.LSeleccionBarquetas.Text = "0"
        '
        'LLSeleccionCajas
        '
        Me.LLSeleccionCajas.Appearance.ForeColor = System.Drawing.Color.Green
        Me.LLSeleccionCajas.Appearance.Options.UseForeColor = True
        Me.LLSeleccionCajas.Location = New System.Drawing.Point(129, 30)
        Me.LLSeleccionCajas.Name = "LLSeleccionCajas"
        Me.LLSeleccionCajas.Size = New System.Drawing.Size(25, 13)
        Me.LLSeleccionCajas.TabIndex = 6
        Me.LLSeleccionCajas.Text = "cajas"
        '
        'LSeleccionCajas
        '
        Me.LSeleccionCajas.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.LSeleccionCajas.Appearance.ForeColor = System.Drawing.Color.Green
        Me.LSeleccionCajas.Appearance.Options.UseFont = True
        Me.LSeleccionCajas.Appearance.Options.UseForeColor = True
        Me.LSeleccionCajas.Location = New System.Drawing.Point(95, 29)
        Me.LSeleccionCajas.Name = "LSeleccionCajas"
        Me.LSeleccionCajas.Size = New System.Drawing.Size(8, 14)
        Me.LSeleccionCajas.TabIndex = 5
        Me.LSeleccionCajas.Text = "0"
        '
        'LabelControl1
        '
        Me.LabelControl1.Location = New System.Drawing.Point(50, 30)
        Me.LabelControl1.Name = "LabelControl1"
        Me.LabelControl1.Size = New System.Drawing.Size(19, 13)
        Me.LabelControl1.TabIndex = 4
        Me.LabelControl1.Text = "filas"
        '
        'LSeleccionNumero
        '
        Me.LSeleccionNumero.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.LSeleccionNumero.Appearance.Options.UseFont = True
        Me.LSeleccionNumero.Location = New System.Drawing.Point(16, 29)
        Me.LSeleccionNumero.Name = "LSeleccionNumero"
        Me.LSeleccionNumero.Size = New System.Drawing.Size(8, 14)
        Me.LSeleccionNumero.TabIndex = 3
        Me.LSeleccionNumero.Text = "0"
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
        Me.GrArticulo.Location = New System.Drawing.Point(378, 15)
        Me.GrArticulo.Name = "GrArticulo"
        Me.GrArticulo.Size = New System.Drawing.Size(177, 141)
        Me.GrArticulo.TabIndex = 1
        Me.GrArticulo.Text = "Artículo"
        '
        'TFamilia
        '
        Me.TFamilia.EditValue = ""
        Me.TFamilia.Location = New System.Drawing.Point(65, 102)
        Me.TFamilia.MenuManager = Me.BarManager1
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
        Me.TTipoArticulo.MenuManager = Me.BarManager1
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
        Me.TClase.MenuManager = Me.BarManager1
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
        Me.TArticulo.MenuManager = Me.BarManager1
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
        Me.GrFecha.Location = New System.Drawing.Point(12, 15)
        Me.GrFecha.Name = "GrFecha"
        Me.GrFecha.Size = New System.Drawing.Size(360, 82)
        Me.GrFecha.TabIndex = 0
        '
        'GridPedidos
        '
        Me.GridPedidos.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridPedidos.Location = New System.Drawing.Point(0, 215)
        Me.GridPedidos.MainView = Me.GridView1
        Me.GridPedidos.Name = "GridPedidos"
        Me.GridPedidos.Size = New System.Drawing.Size(1008, 489)
        Me.GridPedidos.TabIndex = 5
        Me.GridPedidos.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridView1})
        '
        'GridView1
        '
        Me.GridView1.GridControl = Me.GridPedidos
        Me.GridView1.Name = "GridView1"
        Me.GridView1.OptionsBehavior.Editable = False
        Me.GridView1.OptionsSelection.MultiSelect = True
        Me.GridView1.OptionsSelection.MultiSelectMode = DevExpress.XtraGrid.Views.Grid.GridMultiSelectMode.CheckBoxRowSelect
        Me.GridView1.OptionsView.ShowGroupPanel = False
        '
        'FSeleccionarPedidos
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1008, 729)
        Me.Controls.Add(Me.GridPedidos)
        Me.Controls.Add(Me.PanelTopFiltros)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.KeyPreview = True
        Me.Name = "FSeleccionarPedidos"
        Me.Text = "Seleccionar pedidos"
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemComboBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemComboBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PanelTopFiltros, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelTopFiltros.ResumeLayout(False)
        CType(Me.GrOrigenDato, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GrOrigenDato.ResumeLayout(False)
        CType(Me.ChOrigenPedido.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ChOrigenPrevision.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GrCliente, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GrCliente.ResumeLayout(False)
        Me.GrCliente.PerformLayout()
        CType(Me.ChOmitirCero.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TTipoCliente.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TCentro.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TCliente.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GrSeleccion, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GrSeleccion.ResumeLayout(False)
        Me.GrSeleccion.PerformLayout()
        CType(Me.GrArticulo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GrArticulo.ResumeLayout(False)
        Me.GrArticulo.PerformLayout()
        CType(Me.TFamilia.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TTipoArticulo.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TClase.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TArticulo.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridPedidos, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents BarManager1 As DevExpress.XtraBars.BarManager
    Friend WithEvents Bar1 As DevExpress.XtraBars.Bar
    Friend WithEvents Bar2 As DevExpress.XtraBars.Bar
    Friend WithEvents BarSubItem1 As DevExpress.XtraBars.BarSubItem
    Friend WithEvents ChMostrarFases As DevExpress.XtraBars.BarCheckItem
    Friend WithEvents BBI_Imprimir As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BBI_VistaPrevia As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BBI_Grabar As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BBI_Aceptar As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BBI_Cancelar As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents Bar3 As DevExpress.XtraBars.Bar
    Friend WithEvents LLista As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents CoLista As DevExpress.XtraBars.BarEditItem
    Friend WithEvents RepositoryItemComboBox1 As DevExpress.XtraEditors.Repository.RepositoryItemComboBox
    Friend WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
    Friend WithEvents BarButtonItem1 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BBI_MostrarFases As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItem2 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarSubItem2 As DevExpress.XtraBars.BarSubItem
    Friend WithEvents BBI_RellenaLista As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents PanelTopFiltros As DevExpress.XtraEditors.PanelControl
    Friend WithEvents GridPedidos As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridView1 As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents GrFecha As StrDX.GroupControlFechas
    Friend WithEvents GrSeleccion As DevExpress.XtraEditors.GroupControl
    Friend WithEvents LLSeleccionPales As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LSeleccionPales As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LLSeleccionBarquetas As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LSeleccionBarquetas As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LLSeleccionCajas As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LSeleccionCajas As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl1 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LSeleccionNumero As DevExpress.XtraEditors.LabelControl
    Friend WithEvents GrArticulo As DevExpress.XtraEditors.GroupControl
    Friend WithEvents TFamilia As DevExpress.XtraEditors.ButtonEdit
    Friend WithEvents LFamilia As DevExpress.XtraEditors.LabelControl
    Friend WithEvents TTipoArticulo As DevExpress.XtraEditors.ButtonEdit
    Friend WithEvents LTipoArticulo As DevExpress.XtraEditors.LabelControl
    Friend WithEvents TClase As DevExpress.XtraEditors.ButtonEdit
    Friend WithEvents LClase As DevExpress.XtraEditors.LabelControl
    Friend WithEvents TArticulo As DevExpress.XtraEditors.ButtonEdit
    Friend WithEvents LArticulo As DevExpress.XtraEditors.LabelControl
    Friend WithEvents GrCliente As DevExpress.XtraEditors.GroupControl
    Friend WithEvents TTipoCliente As DevExpress.XtraEditors.ButtonEdit
    Friend WithEvents LTipoCliente As DevExpress.XtraEditors.LabelControl
    Friend WithEvents TCentro As DevExpress.XtraEditors.ButtonEdit
    Friend WithEvents LCentro As DevExpress.XtraEditors.LabelControl
    Friend WithEvents TCliente As DevExpress.XtraEditors.ButtonEdit
    Friend WithEvents LCliente As DevExpress.XtraEditors.LabelControl
    Friend WithEvents CoListaPrevision As DevExpress.XtraBars.BarEditItem
    Friend WithEvents RepositoryItemComboBox2 As DevExpress.XtraEditors.Repository.RepositoryItemComboBox
    Friend WithEvents BBI_ImportarPrevPed As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents GrOrigenDato As DevExpress.XtraEditors.GroupControl
    Friend WithEvents ChOrigenPedido As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents ChOrigenPrevision As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents ChOmitirCero As DevExpress.XtraEditors.CheckEdit
End Class

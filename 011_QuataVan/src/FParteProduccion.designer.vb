<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FParteProduccion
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FParteProduccion))
        Me.PanelTop = New DevExpress.XtraEditors.PanelControl()
        Me.CoTipoFecha = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.BRefrescar = New DevExpress.XtraEditors.SimpleButton()
        Me.CoOP = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.CoLinea = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.TFecha = New DevExpress.XtraEditors.DateEdit()
        Me.LOP = New DevExpress.XtraEditors.LabelControl()
        Me.LLineaProduccion = New DevExpress.XtraEditors.LabelControl()
        Me.BCerrar = New DevExpress.XtraEditors.SimpleButton()
        Me.PanelTopParte = New DevExpress.XtraEditors.PanelControl()
        Me.ChHora = New DevExpress.XtraEditors.CheckEdit()
        Me.ChLineaProd = New DevExpress.XtraEditors.CheckEdit()
        Me.ChOrdenProd = New DevExpress.XtraEditors.CheckEdit()
        Me.ChEstado = New DevExpress.XtraEditors.CheckEdit()
        Me.ChPlataforma = New DevExpress.XtraEditors.CheckEdit()
        Me.ChArticulo = New DevExpress.XtraEditors.CheckEdit()
        Me.ChFechaEntrega = New DevExpress.XtraEditors.CheckEdit()
        Me.ChOrdenTrabajo = New DevExpress.XtraEditors.CheckEdit()
        Me.GridParte = New DevExpress.XtraGrid.GridControl()
        Me.GridView9 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.XtraTabC = New DevExpress.XtraTab.XtraTabControl()
        Me.XtraTabPageParte = New DevExpress.XtraTab.XtraTabPage()
        Me.XtraTabPageRegistros = New DevExpress.XtraTab.XtraTabPage()
        Me.GridDetalle = New DevExpress.XtraGrid.GridControl()
        Me.GridView1 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.PanelControl2 = New DevExpress.XtraEditors.PanelControl()
        Me.XtraTabPageGrafico = New DevExpress.XtraTab.XtraTabPage()
        Me.Pict1 = New System.Windows.Forms.PictureBox()
        Me.PanelControl3 = New DevExpress.XtraEditors.PanelControl()
        Me.BRefrescarGrafico = New DevExpress.XtraEditors.SimpleButton()
        Me.TArticulo = New DevExpress.XtraEditors.TextEdit()
        Me.LArticulo = New DevExpress.XtraEditors.LabelControl()
        Me.ChGraficoPorPlataforma = New DevExpress.XtraEditors.CheckButton()
        Me.ChGraficoPorLineas = New DevExpress.XtraEditors.CheckButton()
        Me.PanelControl1 = New DevExpress.XtraEditors.PanelControl()
        Me.ChCYE = New DevExpress.XtraEditors.CheckEdit()
        Me.ChDespiece = New DevExpress.XtraEditors.CheckEdit()
        CType(Me.PanelTop, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelTop.SuspendLayout()
        CType(Me.CoTipoFecha.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CoOP.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CoLinea.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TFecha.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TFecha.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PanelTopParte, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelTopParte.SuspendLayout()
        CType(Me.ChHora.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ChLineaProd.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ChOrdenProd.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ChEstado.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ChPlataforma.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ChArticulo.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ChFechaEntrega.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ChOrdenTrabajo.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridParte, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.XtraTabC, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.XtraTabC.SuspendLayout()
        Me.XtraTabPageParte.SuspendLayout()
        Me.XtraTabPageRegistros.SuspendLayout()
        CType(Me.GridDetalle, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PanelControl2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.XtraTabPageGrafico.SuspendLayout()
        CType(Me.Pict1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PanelControl3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelControl3.SuspendLayout()
        CType(Me.TArticulo.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PanelControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ChCYE.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ChDespiece.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PanelTop
        '
        Me.PanelTop.Controls.Add(Me.ChDespiece)
        Me.PanelTop.Controls.Add(Me.ChCYE)
        Me.PanelTop.Controls.Add(Me.CoTipoFecha)
        Me.PanelTop.Controls.Add(Me.BRefrescar)
        Me.PanelTop.Controls.Add(Me.CoOP)
        Me.PanelTop.Controls.Add(Me.CoLinea)
        Me.PanelTop.Controls.Add(Me.TFecha)
        Me.PanelTop.Controls.Add(Me.LOP)
        Me.PanelTop.Controls.Add(Me.LLineaProduccion)
        Me.PanelTop.Controls.Add(Me.BCerrar)
        Me.PanelTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelTop.Location = New System.Drawing.Point(3, 3)
        Me.PanelTop.Name = "PanelTop"
        Me.PanelTop.Size = New System.Drawing.Size(1095, 66)
        Me.PanelTop.TabIndex = 3
        '
        'CoTipoFecha
        '
        Me.CoTipoFecha.Enabled = False
        Me.CoTipoFecha.Location = New System.Drawing.Point(84, 5)
        Me.CoTipoFecha.Name = "CoTipoFecha"
        Me.CoTipoFecha.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.CoTipoFecha.Properties.Appearance.Options.UseFont = True
        Me.CoTipoFecha.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.CoTipoFecha.Size = New System.Drawing.Size(140, 26)
        Me.CoTipoFecha.TabIndex = 15
        '
        'BRefrescar
        '
        Me.BRefrescar.Appearance.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Bold)
        Me.BRefrescar.Appearance.Options.UseFont = True
        Me.BRefrescar.ImageOptions.Image = CType(resources.GetObject("BRefrescar.ImageOptions.Image"), System.Drawing.Image)
        Me.BRefrescar.ImageOptions.ImageToTextAlignment = DevExpress.XtraEditors.ImageAlignToText.LeftCenter
        Me.BRefrescar.ImageOptions.Location = DevExpress.XtraEditors.ImageLocation.MiddleCenter
        Me.BRefrescar.Location = New System.Drawing.Point(9, 8)
        Me.BRefrescar.Name = "BRefrescar"
        Me.BRefrescar.Size = New System.Drawing.Size(57, 48)
        Me.BRefrescar.TabIndex = 14
        '
        'CoOP
        '
        Me.CoOP.Enabled = False
        Me.CoOP.Location = New System.Drawing.Point(490, 5)
        Me.CoOP.Name = "CoOP"
        Me.CoOP.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.CoOP.Properties.Appearance.Options.UseFont = True
        Me.CoOP.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.CoOP.Size = New System.Drawing.Size(271, 26)
        Me.CoOP.TabIndex = 13
        '
        'CoLinea
        '
        Me.CoLinea.Enabled = False
        Me.CoLinea.Location = New System.Drawing.Point(490, 34)
        Me.CoLinea.Name = "CoLinea"
        Me.CoLinea.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.CoLinea.Properties.Appearance.Options.UseFont = True
        Me.CoLinea.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.CoLinea.Size = New System.Drawing.Size(271, 26)
        Me.CoLinea.TabIndex = 12
        '
        'TFecha
        '
        Me.TFecha.EditValue = Nothing
        Me.TFecha.Location = New System.Drawing.Point(230, 5)
        Me.TFecha.Name = "TFecha"
        Me.TFecha.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 12.0!)
        Me.TFecha.Properties.Appearance.Options.UseFont = True
        Me.TFecha.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.TFecha.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.TFecha.Size = New System.Drawing.Size(129, 26)
        Me.TFecha.TabIndex = 11
        '
        'LOP
        '
        Me.LOP.Appearance.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.LOP.Appearance.Options.UseFont = True
        Me.LOP.Location = New System.Drawing.Point(388, 8)
        Me.LOP.Name = "LOP"
        Me.LOP.Size = New System.Drawing.Size(23, 19)
        Me.LOP.TabIndex = 6
        Me.LOP.Text = "OP"
        '
        'LLineaProduccion
        '
        Me.LLineaProduccion.Appearance.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.LLineaProduccion.Appearance.Options.UseFont = True
        Me.LLineaProduccion.Location = New System.Drawing.Point(388, 37)
        Me.LLineaProduccion.Name = "LLineaProduccion"
        Me.LLineaProduccion.Size = New System.Drawing.Size(70, 19)
        Me.LLineaProduccion.TabIndex = 5
        Me.LLineaProduccion.Text = "Nº Línea"
        '
        'BCerrar
        '
        Me.BCerrar.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BCerrar.Appearance.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Bold)
        Me.BCerrar.Appearance.Options.UseFont = True
        Me.BCerrar.ImageOptions.Image = CType(resources.GetObject("BCerrar.ImageOptions.Image"), System.Drawing.Image)
        Me.BCerrar.Location = New System.Drawing.Point(906, 12)
        Me.BCerrar.Name = "BCerrar"
        Me.BCerrar.Size = New System.Drawing.Size(177, 48)
        Me.BCerrar.TabIndex = 0
        Me.BCerrar.Text = "(F11)  CERRAR"
        '
        'PanelTopParte
        '
        Me.PanelTopParte.Controls.Add(Me.ChHora)
        Me.PanelTopParte.Controls.Add(Me.ChLineaProd)
        Me.PanelTopParte.Controls.Add(Me.ChOrdenProd)
        Me.PanelTopParte.Controls.Add(Me.ChEstado)
        Me.PanelTopParte.Controls.Add(Me.ChPlataforma)
        Me.PanelTopParte.Controls.Add(Me.ChArticulo)
        Me.PanelTopParte.Controls.Add(Me.ChFechaEntrega)
        Me.PanelTopParte.Controls.Add(Me.ChOrdenTrabajo)
        Me.PanelTopParte.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelTopParte.Location = New System.Drawing.Point(3, 3)
        Me.PanelTopParte.Name = "PanelTopParte"
        Me.PanelTopParte.Size = New System.Drawing.Size(1083, 58)
        Me.PanelTopParte.TabIndex = 4
        '
        'ChHora
        '
        Me.ChHora.Location = New System.Drawing.Point(906, 21)
        Me.ChHora.Name = "ChHora"
        Me.ChHora.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.ChHora.Properties.Appearance.Options.UseFont = True
        Me.ChHora.Properties.Caption = "Hora"
        Me.ChHora.Size = New System.Drawing.Size(69, 23)
        Me.ChHora.TabIndex = 7
        '
        'ChLineaProd
        '
        Me.ChLineaProd.Location = New System.Drawing.Point(704, 21)
        Me.ChLineaProd.Name = "ChLineaProd"
        Me.ChLineaProd.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.ChLineaProd.Properties.Appearance.Options.UseFont = True
        Me.ChLineaProd.Properties.Caption = "Línea de producción"
        Me.ChLineaProd.Size = New System.Drawing.Size(196, 23)
        Me.ChLineaProd.TabIndex = 6
        '
        'ChOrdenProd
        '
        Me.ChOrdenProd.Location = New System.Drawing.Point(5, 21)
        Me.ChOrdenProd.Name = "ChOrdenProd"
        Me.ChOrdenProd.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.ChOrdenProd.Properties.Appearance.Options.UseFont = True
        Me.ChOrdenProd.Properties.Caption = "O.P."
        Me.ChOrdenProd.Size = New System.Drawing.Size(57, 23)
        Me.ChOrdenProd.TabIndex = 5
        '
        'ChEstado
        '
        Me.ChEstado.Location = New System.Drawing.Point(622, 21)
        Me.ChEstado.Name = "ChEstado"
        Me.ChEstado.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.ChEstado.Properties.Appearance.Options.UseFont = True
        Me.ChEstado.Properties.Caption = "Estado"
        Me.ChEstado.Size = New System.Drawing.Size(88, 23)
        Me.ChEstado.TabIndex = 4
        '
        'ChPlataforma
        '
        Me.ChPlataforma.Location = New System.Drawing.Point(497, 21)
        Me.ChPlataforma.Name = "ChPlataforma"
        Me.ChPlataforma.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.ChPlataforma.Properties.Appearance.Options.UseFont = True
        Me.ChPlataforma.Properties.Caption = "Plataforma"
        Me.ChPlataforma.Size = New System.Drawing.Size(130, 23)
        Me.ChPlataforma.TabIndex = 3
        '
        'ChArticulo
        '
        Me.ChArticulo.Location = New System.Drawing.Point(406, 21)
        Me.ChArticulo.Name = "ChArticulo"
        Me.ChArticulo.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.ChArticulo.Properties.Appearance.Options.UseFont = True
        Me.ChArticulo.Properties.Caption = "Artículo"
        Me.ChArticulo.Size = New System.Drawing.Size(99, 23)
        Me.ChArticulo.TabIndex = 2
        '
        'ChFechaEntrega
        '
        Me.ChFechaEntrega.Location = New System.Drawing.Point(234, 21)
        Me.ChFechaEntrega.Name = "ChFechaEntrega"
        Me.ChFechaEntrega.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.ChFechaEntrega.Properties.Appearance.Options.UseFont = True
        Me.ChFechaEntrega.Properties.Caption = "Fecha de entrega"
        Me.ChFechaEntrega.Size = New System.Drawing.Size(172, 23)
        Me.ChFechaEntrega.TabIndex = 1
        '
        'ChOrdenTrabajo
        '
        Me.ChOrdenTrabajo.Location = New System.Drawing.Point(66, 21)
        Me.ChOrdenTrabajo.Name = "ChOrdenTrabajo"
        Me.ChOrdenTrabajo.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.ChOrdenTrabajo.Properties.Appearance.Options.UseFont = True
        Me.ChOrdenTrabajo.Properties.Caption = "Orden de trabajo"
        Me.ChOrdenTrabajo.Size = New System.Drawing.Size(172, 23)
        Me.ChOrdenTrabajo.TabIndex = 0
        '
        'GridParte
        '
        Me.GridParte.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridParte.Font = New System.Drawing.Font("Tahoma", 14.0!)
        Me.GridParte.Location = New System.Drawing.Point(3, 61)
        Me.GridParte.MainView = Me.GridView9
        Me.GridParte.Name = "GridParte"
        Me.GridParte.Size = New System.Drawing.Size(1083, 426)
        Me.GridParte.TabIndex = 15
        Me.GridParte.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridView9})
        '
        'GridView9
        '
        Me.GridView9.GridControl = Me.GridParte
        Me.GridView9.Name = "GridView9"
        Me.GridView9.OptionsBehavior.AllowAddRows = DevExpress.Utils.DefaultBoolean.[False]
        Me.GridView9.OptionsBehavior.AllowDeleteRows = DevExpress.Utils.DefaultBoolean.[False]
        Me.GridView9.OptionsBehavior.Editable = False
        Me.GridView9.OptionsBehavior.ReadOnly = True
        Me.GridView9.OptionsSelection.MultiSelect = True
        Me.GridView9.OptionsView.ColumnAutoWidth = False
        Me.GridView9.OptionsView.ShowFooter = True
        Me.GridView9.VertScrollTipFieldName = "COD_FACTURA"
        '
        'XtraTabC
        '
        Me.XtraTabC.AppearancePage.Header.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.XtraTabC.AppearancePage.Header.Options.UseFont = True
        Me.XtraTabC.Dock = System.Windows.Forms.DockStyle.Fill
        Me.XtraTabC.Location = New System.Drawing.Point(3, 84)
        Me.XtraTabC.Name = "XtraTabC"
        Me.XtraTabC.SelectedTabPage = Me.XtraTabPageParte
        Me.XtraTabC.Size = New System.Drawing.Size(1095, 524)
        Me.XtraTabC.TabIndex = 16
        Me.XtraTabC.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.XtraTabPageParte, Me.XtraTabPageRegistros, Me.XtraTabPageGrafico})
        '
        'XtraTabPageParte
        '
        Me.XtraTabPageParte.Controls.Add(Me.GridParte)
        Me.XtraTabPageParte.Controls.Add(Me.PanelTopParte)
        Me.XtraTabPageParte.Name = "XtraTabPageParte"
        Me.XtraTabPageParte.Padding = New System.Windows.Forms.Padding(3)
        Me.XtraTabPageParte.Size = New System.Drawing.Size(1089, 490)
        Me.XtraTabPageParte.Text = "PARTE DE PRODUCCION"
        '
        'XtraTabPageRegistros
        '
        Me.XtraTabPageRegistros.Controls.Add(Me.GridDetalle)
        Me.XtraTabPageRegistros.Controls.Add(Me.PanelControl2)
        Me.XtraTabPageRegistros.Name = "XtraTabPageRegistros"
        Me.XtraTabPageRegistros.Padding = New System.Windows.Forms.Padding(3)
        Me.XtraTabPageRegistros.Size = New System.Drawing.Size(1008, 490)
        Me.XtraTabPageRegistros.Text = "DETALLE DE PRODUCCION REAL"
        '
        'GridDetalle
        '
        Me.GridDetalle.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridDetalle.Font = New System.Drawing.Font("Tahoma", 14.0!)
        Me.GridDetalle.Location = New System.Drawing.Point(3, 62)
        Me.GridDetalle.MainView = Me.GridView1
        Me.GridDetalle.Name = "GridDetalle"
        Me.GridDetalle.Size = New System.Drawing.Size(1002, 425)
        Me.GridDetalle.TabIndex = 19
        Me.GridDetalle.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridView1})
        '
        'GridView1
        '
        Me.GridView1.GridControl = Me.GridDetalle
        Me.GridView1.Name = "GridView1"
        Me.GridView1.OptionsBehavior.AllowAddRows = DevExpress.Utils.DefaultBoolean.[False]
        Me.GridView1.OptionsBehavior.AllowDeleteRows = DevExpress.Utils.DefaultBoolean.[False]
        Me.GridView1.OptionsBehavior.Editable = False
        Me.GridView1.OptionsBehavior.ReadOnly = True
        Me.GridView1.OptionsSelection.MultiSelect = True
        Me.GridView1.OptionsView.ColumnAutoWidth = False
        Me.GridView1.OptionsView.ShowFooter = True
        Me.GridView1.VertScrollTipFieldName = "COD_FACTURA"
        '
        'PanelControl2
        '
        Me.PanelControl2.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelControl2.Location = New System.Drawing.Point(3, 3)
        Me.PanelControl2.Name = "PanelControl2"
        Me.PanelControl2.Size = New System.Drawing.Size(1002, 59)
        Me.PanelControl2.TabIndex = 18
        '
        'XtraTabPageGrafico
        '
        Me.XtraTabPageGrafico.Controls.Add(Me.Pict1)
        Me.XtraTabPageGrafico.Controls.Add(Me.PanelControl3)
        Me.XtraTabPageGrafico.Name = "XtraTabPageGrafico"
        Me.XtraTabPageGrafico.Padding = New System.Windows.Forms.Padding(3)
        Me.XtraTabPageGrafico.Size = New System.Drawing.Size(1008, 490)
        Me.XtraTabPageGrafico.Text = "GRAFICO"
        '
        'Pict1
        '
        Me.Pict1.BackColor = System.Drawing.Color.White
        Me.Pict1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Pict1.Location = New System.Drawing.Point(3, 62)
        Me.Pict1.Name = "Pict1"
        Me.Pict1.Size = New System.Drawing.Size(1002, 425)
        Me.Pict1.TabIndex = 2
        Me.Pict1.TabStop = False
        '
        'PanelControl3
        '
        Me.PanelControl3.Controls.Add(Me.BRefrescarGrafico)
        Me.PanelControl3.Controls.Add(Me.TArticulo)
        Me.PanelControl3.Controls.Add(Me.LArticulo)
        Me.PanelControl3.Controls.Add(Me.ChGraficoPorPlataforma)
        Me.PanelControl3.Controls.Add(Me.ChGraficoPorLineas)
        Me.PanelControl3.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelControl3.Location = New System.Drawing.Point(3, 3)
        Me.PanelControl3.Name = "PanelControl3"
        Me.PanelControl3.Size = New System.Drawing.Size(1002, 59)
        Me.PanelControl3.TabIndex = 19
        '
        'BRefrescarGrafico
        '
        Me.BRefrescarGrafico.Appearance.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Bold)
        Me.BRefrescarGrafico.Appearance.Options.UseFont = True
        Me.BRefrescarGrafico.ImageOptions.Image = CType(resources.GetObject("BRefrescarGrafico.ImageOptions.Image"), System.Drawing.Image)
        Me.BRefrescarGrafico.ImageOptions.ImageToTextAlignment = DevExpress.XtraEditors.ImageAlignToText.LeftCenter
        Me.BRefrescarGrafico.ImageOptions.Location = DevExpress.XtraEditors.ImageLocation.MiddleCenter
        Me.BRefrescarGrafico.Location = New System.Drawing.Point(10, 5)
        Me.BRefrescarGrafico.Name = "BRefrescarGrafico"
        Me.BRefrescarGrafico.Size = New System.Drawing.Size(49, 48)
        Me.BRefrescarGrafico.TabIndex = 17
        '
        'TArticulo
        '
        Me.TArticulo.Location = New System.Drawing.Point(553, 16)
        Me.TArticulo.Name = "TArticulo"
        Me.TArticulo.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 12.0!)
        Me.TArticulo.Properties.Appearance.Options.UseFont = True
        Me.TArticulo.Size = New System.Drawing.Size(100, 26)
        Me.TArticulo.TabIndex = 16
        '
        'LArticulo
        '
        Me.LArticulo.Appearance.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.LArticulo.Appearance.Options.UseFont = True
        Me.LArticulo.Location = New System.Drawing.Point(483, 19)
        Me.LArticulo.Name = "LArticulo"
        Me.LArticulo.Size = New System.Drawing.Size(64, 19)
        Me.LArticulo.TabIndex = 15
        Me.LArticulo.Text = "Artículo"
        '
        'ChGraficoPorPlataforma
        '
        Me.ChGraficoPorPlataforma.Appearance.Font = New System.Drawing.Font("Tahoma", 12.0!)
        Me.ChGraficoPorPlataforma.Appearance.Options.UseFont = True
        Me.ChGraficoPorPlataforma.GroupIndex = 1
        Me.ChGraficoPorPlataforma.Location = New System.Drawing.Point(275, 8)
        Me.ChGraficoPorPlataforma.Name = "ChGraficoPorPlataforma"
        Me.ChGraficoPorPlataforma.Size = New System.Drawing.Size(147, 41)
        Me.ChGraficoPorPlataforma.TabIndex = 14
        Me.ChGraficoPorPlataforma.TabStop = False
        Me.ChGraficoPorPlataforma.Text = "Plataformas"
        '
        'ChGraficoPorLineas
        '
        Me.ChGraficoPorLineas.Appearance.Font = New System.Drawing.Font("Tahoma", 12.0!)
        Me.ChGraficoPorLineas.Appearance.Options.UseFont = True
        Me.ChGraficoPorLineas.Checked = True
        Me.ChGraficoPorLineas.GroupIndex = 1
        Me.ChGraficoPorLineas.Location = New System.Drawing.Point(145, 8)
        Me.ChGraficoPorLineas.Name = "ChGraficoPorLineas"
        Me.ChGraficoPorLineas.Size = New System.Drawing.Size(112, 41)
        Me.ChGraficoPorLineas.TabIndex = 13
        Me.ChGraficoPorLineas.Text = "Líneas"
        '
        'PanelControl1
        '
        Me.PanelControl1.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.PanelControl1.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelControl1.Location = New System.Drawing.Point(3, 69)
        Me.PanelControl1.Name = "PanelControl1"
        Me.PanelControl1.Size = New System.Drawing.Size(1095, 15)
        Me.PanelControl1.TabIndex = 17
        '
        'ChCYE
        '
        Me.ChCYE.EditValue = True
        Me.ChCYE.Enabled = False
        Me.ChCYE.Location = New System.Drawing.Point(84, 37)
        Me.ChCYE.Name = "ChCYE"
        Me.ChCYE.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.ChCYE.Properties.Appearance.Options.UseFont = True
        Me.ChCYE.Properties.Caption = "C.Y.E"
        Me.ChCYE.Size = New System.Drawing.Size(95, 23)
        Me.ChCYE.TabIndex = 16
        '
        'ChDespiece
        '
        Me.ChDespiece.Enabled = False
        Me.ChDespiece.Location = New System.Drawing.Point(171, 37)
        Me.ChDespiece.Name = "ChDespiece"
        Me.ChDespiece.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.ChDespiece.Properties.Appearance.Options.UseFont = True
        Me.ChDespiece.Properties.Caption = "Despiece"
        Me.ChDespiece.Size = New System.Drawing.Size(112, 23)
        Me.ChDespiece.TabIndex = 17
        '
        'FParteProduccion
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1101, 611)
        Me.Controls.Add(Me.XtraTabC)
        Me.Controls.Add(Me.PanelControl1)
        Me.Controls.Add(Me.PanelTop)
        Me.KeyPreview = True
        Me.MinimizeBox = False
        Me.Name = "FParteProduccion"
        Me.Padding = New System.Windows.Forms.Padding(3)
        Me.Tag = "PARTE"
        Me.Text = "Parte de producción"
        CType(Me.PanelTop, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelTop.ResumeLayout(False)
        Me.PanelTop.PerformLayout()
        CType(Me.CoTipoFecha.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CoOP.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CoLinea.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TFecha.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TFecha.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PanelTopParte, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelTopParte.ResumeLayout(False)
        CType(Me.ChHora.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ChLineaProd.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ChOrdenProd.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ChEstado.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ChPlataforma.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ChArticulo.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ChFechaEntrega.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ChOrdenTrabajo.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridParte, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.XtraTabC, System.ComponentModel.ISupportInitialize).EndInit()
        Me.XtraTabC.ResumeLayout(False)
        Me.XtraTabPageParte.ResumeLayout(False)
        Me.XtraTabPageRegistros.ResumeLayout(False)
        CType(Me.GridDetalle, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PanelControl2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.XtraTabPageGrafico.ResumeLayout(False)
        CType(Me.Pict1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PanelControl3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelControl3.ResumeLayout(False)
        Me.PanelControl3.PerformLayout()
        CType(Me.TArticulo.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PanelControl1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ChCYE.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ChDespiece.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents PanelTop As DevExpress.XtraEditors.PanelControl
    Friend WithEvents LLineaProduccion As DevExpress.XtraEditors.LabelControl
    Friend WithEvents BCerrar As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents LOP As DevExpress.XtraEditors.LabelControl
    Friend WithEvents PanelTopParte As DevExpress.XtraEditors.PanelControl
    Friend WithEvents ChPlataforma As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents ChArticulo As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents ChFechaEntrega As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents ChOrdenTrabajo As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents GridParte As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridView9 As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents ChEstado As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents XtraTabC As DevExpress.XtraTab.XtraTabControl
    Friend WithEvents XtraTabPageParte As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents XtraTabPageRegistros As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents GridDetalle As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridView1 As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents PanelControl2 As DevExpress.XtraEditors.PanelControl
    Friend WithEvents PanelControl1 As DevExpress.XtraEditors.PanelControl
    Friend WithEvents ChLineaProd As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents ChOrdenProd As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents XtraTabPageGrafico As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents Pict1 As System.Windows.Forms.PictureBox
    Friend WithEvents TFecha As DevExpress.XtraEditors.DateEdit
    Friend WithEvents CoLinea As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents CoOP As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents PanelControl3 As DevExpress.XtraEditors.PanelControl
    Friend WithEvents ChGraficoPorPlataforma As DevExpress.XtraEditors.CheckButton
    Friend WithEvents ChGraficoPorLineas As DevExpress.XtraEditors.CheckButton
    Friend WithEvents TArticulo As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LArticulo As DevExpress.XtraEditors.LabelControl
    Friend WithEvents BRefrescarGrafico As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents ChHora As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents BRefrescar As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents CoTipoFecha As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents ChDespiece As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents ChCYE As DevExpress.XtraEditors.CheckEdit
End Class

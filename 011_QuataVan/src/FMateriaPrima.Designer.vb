<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FMateriaPrima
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FMateriaPrima))
        Me.barManager1 = New DevExpress.XtraBars.BarManager(Me.components)
        Me.bar1 = New DevExpress.XtraBars.Bar()
        Me.bar2 = New DevExpress.XtraBars.Bar()
        Me.BBI_RehacerLista = New DevExpress.XtraBars.BarButtonItem()
        Me.BBI_Stock = New DevExpress.XtraBars.BarButtonItem()
        Me.BBI_Cerrar = New DevExpress.XtraBars.BarButtonItem()
        Me.bar3 = New DevExpress.XtraBars.Bar()
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        Me.SplitC = New DevExpress.XtraEditors.SplitContainerControl()
        Me.GridOTs = New DevExpress.XtraGrid.GridControl()
        Me.GridView1 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.PanelTopOTs = New DevExpress.XtraEditors.PanelControl()
        Me.GrEstadoOP = New DevExpress.XtraEditors.GroupControl()
        Me.CoEstadoOP = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.RaTipoOrden = New DevExpress.XtraEditors.RadioGroup()
        Me.GrEstadoOT = New DevExpress.XtraEditors.GroupControl()
        Me.CoEstadoOT = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.GrFecha = New DevExpress.XtraEditors.GroupControl()
        Me.TFecha = New DevExpress.XtraEditors.ButtonEdit()
        Me.LLOTs = New DevExpress.XtraEditors.LabelControl()
        Me.GridMP = New DevExpress.XtraGrid.GridControl()
        Me.GridView2 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.PanelTopMP = New DevExpress.XtraEditors.PanelControl()
        Me.LLMP = New DevExpress.XtraEditors.LabelControl()
        CType(Me.barManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SplitC, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SplitC.Panel1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitC.Panel1.SuspendLayout()
        CType(Me.SplitC.Panel2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitC.Panel2.SuspendLayout()
        Me.SplitC.SuspendLayout()
        CType(Me.GridOTs, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PanelTopOTs, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelTopOTs.SuspendLayout()
        CType(Me.GrEstadoOP, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GrEstadoOP.SuspendLayout()
        CType(Me.CoEstadoOP.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RaTipoOrden.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GrEstadoOT, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GrEstadoOT.SuspendLayout()
        CType(Me.CoEstadoOT.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GrFecha, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GrFecha.SuspendLayout()
        CType(Me.TFecha.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridMP, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PanelTopMP, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelTopMP.SuspendLayout()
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
        Me.barManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.BBI_Cerrar, Me.BBI_RehacerLista, Me.BBI_Stock})
        Me.barManager1.MainMenu = Me.bar2
        Me.barManager1.MaxItemId = 3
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
        Me.bar2.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.BBI_RehacerLista), New DevExpress.XtraBars.LinkPersistInfo(Me.BBI_Stock, True), New DevExpress.XtraBars.LinkPersistInfo(Me.BBI_Cerrar, True)})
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
        'BBI_Stock
        '
        Me.BBI_Stock.Caption = "Stock"
        Me.BBI_Stock.Id = 2
        Me.BBI_Stock.ImageOptions.Image = CType(resources.GetObject("BBI_Stock.ImageOptions.Image"), System.Drawing.Image)
        Me.BBI_Stock.ImageOptions.LargeImage = CType(resources.GetObject("BBI_Stock.ImageOptions.LargeImage"), System.Drawing.Image)
        Me.BBI_Stock.Name = "BBI_Stock"
        Me.BBI_Stock.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        Me.BBI_Stock.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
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
        Me.barDockControlTop.Size = New System.Drawing.Size(963, 45)
        '
        'barDockControlBottom
        '
        Me.barDockControlBottom.CausesValidation = False
        Me.barDockControlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.barDockControlBottom.Location = New System.Drawing.Point(3, 526)
        Me.barDockControlBottom.Manager = Me.barManager1
        Me.barDockControlBottom.Size = New System.Drawing.Size(963, 20)
        '
        'barDockControlLeft
        '
        Me.barDockControlLeft.CausesValidation = False
        Me.barDockControlLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.barDockControlLeft.Location = New System.Drawing.Point(3, 48)
        Me.barDockControlLeft.Manager = Me.barManager1
        Me.barDockControlLeft.Size = New System.Drawing.Size(0, 478)
        '
        'barDockControlRight
        '
        Me.barDockControlRight.CausesValidation = False
        Me.barDockControlRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.barDockControlRight.Location = New System.Drawing.Point(966, 48)
        Me.barDockControlRight.Manager = Me.barManager1
        Me.barDockControlRight.Size = New System.Drawing.Size(0, 478)
        '
        'SplitC
        '
        Me.SplitC.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitC.Horizontal = False
        Me.SplitC.Location = New System.Drawing.Point(3, 48)
        Me.SplitC.Name = "SplitC"
        '
        'SplitC.Panel1
        '
        Me.SplitC.Panel1.Controls.Add(Me.GridOTs)
        Me.SplitC.Panel1.Controls.Add(Me.PanelTopOTs)
        Me.SplitC.Panel1.Text = "Panel1"
        '
        'SplitC.Panel2
        '
        Me.SplitC.Panel2.Controls.Add(Me.GridMP)
        Me.SplitC.Panel2.Controls.Add(Me.PanelTopMP)
        Me.SplitC.Panel2.Text = "Panel2"
        Me.SplitC.Size = New System.Drawing.Size(963, 478)
        Me.SplitC.SplitterPosition = 217
        Me.SplitC.TabIndex = 4
        Me.SplitC.Text = "SplitContainerControl1"
        '
        'GridOTs
        '
        Me.GridOTs.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridOTs.Location = New System.Drawing.Point(0, 80)
        Me.GridOTs.MainView = Me.GridView1
        Me.GridOTs.Name = "GridOTs"
        Me.GridOTs.Size = New System.Drawing.Size(963, 137)
        Me.GridOTs.TabIndex = 10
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
        'PanelTopOTs
        '
        Me.PanelTopOTs.Controls.Add(Me.GrEstadoOP)
        Me.PanelTopOTs.Controls.Add(Me.RaTipoOrden)
        Me.PanelTopOTs.Controls.Add(Me.GrEstadoOT)
        Me.PanelTopOTs.Controls.Add(Me.GrFecha)
        Me.PanelTopOTs.Controls.Add(Me.LLOTs)
        Me.PanelTopOTs.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelTopOTs.Location = New System.Drawing.Point(0, 0)
        Me.PanelTopOTs.Name = "PanelTopOTs"
        Me.PanelTopOTs.Size = New System.Drawing.Size(963, 80)
        Me.PanelTopOTs.TabIndex = 0
        '
        'GrEstadoOP
        '
        Me.GrEstadoOP.Controls.Add(Me.CoEstadoOP)
        Me.GrEstadoOP.Location = New System.Drawing.Point(568, 18)
        Me.GrEstadoOP.Name = "GrEstadoOP"
        Me.GrEstadoOP.Size = New System.Drawing.Size(159, 56)
        Me.GrEstadoOP.TabIndex = 5
        Me.GrEstadoOP.Text = "Estado OP"
        Me.GrEstadoOP.Visible = False
        '
        'CoEstadoOP
        '
        Me.CoEstadoOP.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CoEstadoOP.Location = New System.Drawing.Point(14, 27)
        Me.CoEstadoOP.MenuManager = Me.barManager1
        Me.CoEstadoOP.Name = "CoEstadoOP"
        Me.CoEstadoOP.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.CoEstadoOP.Size = New System.Drawing.Size(129, 20)
        Me.CoEstadoOP.TabIndex = 11
        '
        'RaTipoOrden
        '
        Me.RaTipoOrden.Location = New System.Drawing.Point(7, 20)
        Me.RaTipoOrden.MenuManager = Me.barManager1
        Me.RaTipoOrden.Name = "RaTipoOrden"
        Me.RaTipoOrden.Properties.Items.AddRange(New DevExpress.XtraEditors.Controls.RadioGroupItem() {New DevExpress.XtraEditors.Controls.RadioGroupItem(Nothing, "Ord. trabajo"), New DevExpress.XtraEditors.Controls.RadioGroupItem(Nothing, "Ord. producción")})
        Me.RaTipoOrden.Size = New System.Drawing.Size(225, 55)
        Me.RaTipoOrden.TabIndex = 4
        '
        'GrEstadoOT
        '
        Me.GrEstadoOT.Controls.Add(Me.CoEstadoOT)
        Me.GrEstadoOT.Location = New System.Drawing.Point(403, 18)
        Me.GrEstadoOT.Name = "GrEstadoOT"
        Me.GrEstadoOT.Size = New System.Drawing.Size(159, 56)
        Me.GrEstadoOT.TabIndex = 3
        Me.GrEstadoOT.Text = "Estado OT"
        '
        'CoEstadoOT
        '
        Me.CoEstadoOT.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CoEstadoOT.Location = New System.Drawing.Point(14, 27)
        Me.CoEstadoOT.MenuManager = Me.barManager1
        Me.CoEstadoOT.Name = "CoEstadoOT"
        Me.CoEstadoOT.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.CoEstadoOT.Size = New System.Drawing.Size(129, 20)
        Me.CoEstadoOT.TabIndex = 11
        '
        'GrFecha
        '
        Me.GrFecha.Controls.Add(Me.TFecha)
        Me.GrFecha.Location = New System.Drawing.Point(238, 18)
        Me.GrFecha.Name = "GrFecha"
        Me.GrFecha.Size = New System.Drawing.Size(159, 56)
        Me.GrFecha.TabIndex = 2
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
        'LLOTs
        '
        Me.LLOTs.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.LLOTs.Appearance.Options.UseFont = True
        Me.LLOTs.Location = New System.Drawing.Point(7, 6)
        Me.LLOTs.Name = "LLOTs"
        Me.LLOTs.Size = New System.Drawing.Size(47, 13)
        Me.LLOTs.TabIndex = 0
        Me.LLOTs.Text = "Órdenes"
        '
        'GridMP
        '
        Me.GridMP.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridMP.Location = New System.Drawing.Point(0, 54)
        Me.GridMP.MainView = Me.GridView2
        Me.GridMP.Name = "GridMP"
        Me.GridMP.Size = New System.Drawing.Size(963, 197)
        Me.GridMP.TabIndex = 13
        Me.GridMP.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridView2})
        '
        'GridView2
        '
        Me.GridView2.GridControl = Me.GridMP
        Me.GridView2.Name = "GridView2"
        Me.GridView2.OptionsBehavior.AllowAddRows = DevExpress.Utils.DefaultBoolean.[False]
        Me.GridView2.OptionsBehavior.AllowDeleteRows = DevExpress.Utils.DefaultBoolean.[False]
        Me.GridView2.OptionsBehavior.Editable = False
        Me.GridView2.OptionsBehavior.ReadOnly = True
        Me.GridView2.OptionsSelection.MultiSelect = True
        Me.GridView2.OptionsView.ColumnAutoWidth = False
        Me.GridView2.OptionsView.ShowFooter = True
        Me.GridView2.VertScrollTipFieldName = "COD_FACTURA"
        '
        'PanelTopMP
        '
        Me.PanelTopMP.Controls.Add(Me.LLMP)
        Me.PanelTopMP.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelTopMP.Location = New System.Drawing.Point(0, 0)
        Me.PanelTopMP.Name = "PanelTopMP"
        Me.PanelTopMP.Size = New System.Drawing.Size(963, 54)
        Me.PanelTopMP.TabIndex = 1
        '
        'LLMP
        '
        Me.LLMP.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.LLMP.Appearance.Options.UseFont = True
        Me.LLMP.Location = New System.Drawing.Point(7, 5)
        Me.LLMP.Name = "LLMP"
        Me.LLMP.Size = New System.Drawing.Size(80, 13)
        Me.LLMP.TabIndex = 1
        Me.LLMP.Text = "Materia Prima"
        '
        'FMateriaPrima
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(969, 549)
        Me.Controls.Add(Me.SplitC)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.KeyPreview = True
        Me.Name = "FMateriaPrima"
        Me.Padding = New System.Windows.Forms.Padding(3)
        Me.Text = "Materia Prima"
        CType(Me.barManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SplitC.Panel1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitC.Panel1.ResumeLayout(False)
        CType(Me.SplitC.Panel2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitC.Panel2.ResumeLayout(False)
        CType(Me.SplitC, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitC.ResumeLayout(False)
        CType(Me.GridOTs, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PanelTopOTs, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelTopOTs.ResumeLayout(False)
        Me.PanelTopOTs.PerformLayout()
        CType(Me.GrEstadoOP, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GrEstadoOP.ResumeLayout(False)
        CType(Me.CoEstadoOP.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RaTipoOrden.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GrEstadoOT, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GrEstadoOT.ResumeLayout(False)
        CType(Me.CoEstadoOT.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GrFecha, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GrFecha.ResumeLayout(False)
        CType(Me.TFecha.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridMP, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PanelTopMP, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelTopMP.ResumeLayout(False)
        Me.PanelTopMP.PerformLayout()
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
    Friend WithEvents BBI_Cerrar As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BBI_RehacerLista As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents SplitC As DevExpress.XtraEditors.SplitContainerControl
    Friend WithEvents PanelTopOTs As DevExpress.XtraEditors.PanelControl
    Friend WithEvents PanelTopMP As DevExpress.XtraEditors.PanelControl
    Friend WithEvents LLOTs As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LLMP As DevExpress.XtraEditors.LabelControl
    Friend WithEvents GridOTs As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridView1 As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents GrEstadoOT As DevExpress.XtraEditors.GroupControl
    Friend WithEvents CoEstadoOT As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents GrFecha As DevExpress.XtraEditors.GroupControl
    Friend WithEvents TFecha As DevExpress.XtraEditors.ButtonEdit
    Friend WithEvents GridMP As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridView2 As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents RaTipoOrden As DevExpress.XtraEditors.RadioGroup
    Friend WithEvents GrEstadoOP As DevExpress.XtraEditors.GroupControl
    Friend WithEvents CoEstadoOP As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents BBI_Stock As DevExpress.XtraBars.BarButtonItem
End Class

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FSeleccionCanalesSGI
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FSeleccionCanalesSGI))
        Me.BarManager1 = New DevExpress.XtraBars.BarManager(Me.components)
        Me.Bar1 = New DevExpress.XtraBars.Bar()
        Me.Bar2 = New DevExpress.XtraBars.Bar()
        Me.BBI_RellenarLista = New DevExpress.XtraBars.BarButtonItem()
        Me.BBI_Aceptar = New DevExpress.XtraBars.BarButtonItem()
        Me.BBI_Cancelar = New DevExpress.XtraBars.BarButtonItem()
        Me.Bar3 = New DevExpress.XtraBars.Bar()
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        Me.PanelTop = New DevExpress.XtraEditors.PanelControl()
        Me.GrFecha = New StrDX.GroupControlFechas()
        Me.GridCanalesSGI = New DevExpress.XtraGrid.GridControl()
        Me.GridView9 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.XtraTabControl1 = New DevExpress.XtraTab.XtraTabControl()
        Me.XtraTabPageSGI = New DevExpress.XtraTab.XtraTabPage()
        Me.PanelControl1 = New DevExpress.XtraEditors.PanelControl()
        Me.ChVerPendientesImportar = New DevExpress.XtraEditors.CheckEdit()
        Me.BImportar = New DevExpress.XtraEditors.SimpleButton()
        Me.XtraTabPageSTR = New DevExpress.XtraTab.XtraTabPage()
        Me.GridCanalesSTR = New DevExpress.XtraGrid.GridControl()
        Me.GridView1 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.PanelControl2 = New DevExpress.XtraEditors.PanelControl()
        Me.CoMaquila = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.LabelControl1 = New DevExpress.XtraEditors.LabelControl()
        Me.TOrdenProd = New DevExpress.XtraEditors.ButtonEdit()
        Me.LOrdenProd = New DevExpress.XtraEditors.LabelControl()
        Me.ChPendientesAsignar = New DevExpress.XtraEditors.CheckEdit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PanelTop, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelTop.SuspendLayout()
        CType(Me.GridCanalesSGI, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.XtraTabControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.XtraTabControl1.SuspendLayout()
        Me.XtraTabPageSGI.SuspendLayout()
        CType(Me.PanelControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelControl1.SuspendLayout()
        CType(Me.ChVerPendientesImportar.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.XtraTabPageSTR.SuspendLayout()
        CType(Me.GridCanalesSTR, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PanelControl2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelControl2.SuspendLayout()
        CType(Me.CoMaquila.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TOrdenProd.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ChPendientesAsignar.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.BarManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.BBI_Aceptar, Me.BBI_Cancelar, Me.BBI_RellenarLista})
        Me.BarManager1.MainMenu = Me.Bar2
        Me.BarManager1.MaxItemId = 3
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
        Me.Bar2.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.BBI_RellenarLista), New DevExpress.XtraBars.LinkPersistInfo(Me.BBI_Aceptar, True), New DevExpress.XtraBars.LinkPersistInfo(Me.BBI_Cancelar)})
        Me.Bar2.OptionsBar.MultiLine = True
        Me.Bar2.OptionsBar.UseWholeRow = True
        Me.Bar2.Text = "Menú principal"
        '
        'BBI_RellenarLista
        '
        Me.BBI_RellenarLista.Caption = "(F5) Rellena lista"
        Me.BBI_RellenarLista.Id = 2
        Me.BBI_RellenarLista.ImageOptions.Image = CType(resources.GetObject("BBI_RellenarLista.ImageOptions.Image"), System.Drawing.Image)
        Me.BBI_RellenarLista.ImageOptions.LargeImage = CType(resources.GetObject("BBI_RellenarLista.ImageOptions.LargeImage"), System.Drawing.Image)
        Me.BBI_RellenarLista.Name = "BBI_RellenarLista"
        Me.BBI_RellenarLista.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        '
        'BBI_Aceptar
        '
        Me.BBI_Aceptar.Caption = "(F3) Aceptar"
        Me.BBI_Aceptar.Id = 0
        Me.BBI_Aceptar.ImageOptions.Image = CType(resources.GetObject("BBI_Aceptar.ImageOptions.Image"), System.Drawing.Image)
        Me.BBI_Aceptar.ImageOptions.LargeImage = CType(resources.GetObject("BBI_Aceptar.ImageOptions.LargeImage"), System.Drawing.Image)
        Me.BBI_Aceptar.Name = "BBI_Aceptar"
        Me.BBI_Aceptar.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        '
        'BBI_Cancelar
        '
        Me.BBI_Cancelar.Caption = "Cancelar"
        Me.BBI_Cancelar.Id = 1
        Me.BBI_Cancelar.ImageOptions.Image = CType(resources.GetObject("BBI_Cancelar.ImageOptions.Image"), System.Drawing.Image)
        Me.BBI_Cancelar.ImageOptions.LargeImage = CType(resources.GetObject("BBI_Cancelar.ImageOptions.LargeImage"), System.Drawing.Image)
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
        Me.barDockControlTop.Location = New System.Drawing.Point(3, 3)
        Me.barDockControlTop.Manager = Me.BarManager1
        Me.barDockControlTop.Size = New System.Drawing.Size(728, 45)
        '
        'barDockControlBottom
        '
        Me.barDockControlBottom.CausesValidation = False
        Me.barDockControlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.barDockControlBottom.Location = New System.Drawing.Point(3, 449)
        Me.barDockControlBottom.Manager = Me.BarManager1
        Me.barDockControlBottom.Size = New System.Drawing.Size(728, 20)
        '
        'barDockControlLeft
        '
        Me.barDockControlLeft.CausesValidation = False
        Me.barDockControlLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.barDockControlLeft.Location = New System.Drawing.Point(3, 48)
        Me.barDockControlLeft.Manager = Me.BarManager1
        Me.barDockControlLeft.Size = New System.Drawing.Size(0, 401)
        '
        'barDockControlRight
        '
        Me.barDockControlRight.CausesValidation = False
        Me.barDockControlRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.barDockControlRight.Location = New System.Drawing.Point(731, 48)
        Me.barDockControlRight.Manager = Me.BarManager1
        Me.barDockControlRight.Size = New System.Drawing.Size(0, 401)
        '
        'PanelTop
        '
        Me.PanelTop.Controls.Add(Me.GrFecha)
        Me.PanelTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelTop.Location = New System.Drawing.Point(3, 48)
        Me.PanelTop.Name = "PanelTop"
        Me.PanelTop.Size = New System.Drawing.Size(728, 110)
        Me.PanelTop.TabIndex = 4
        '
        'GrFecha
        '
        Me.GrFecha.FechaDesde = ""
        Me.GrFecha.FechaHasta = ""
        Me.GrFecha.Location = New System.Drawing.Point(12, 13)
        Me.GrFecha.Name = "GrFecha"
        Me.GrFecha.Size = New System.Drawing.Size(360, 82)
        Me.GrFecha.TabIndex = 1
        '
        'GridCanalesSGI
        '
        Me.GridCanalesSGI.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridCanalesSGI.Font = New System.Drawing.Font("Tahoma", 14.0!)
        Me.GridCanalesSGI.Location = New System.Drawing.Point(3, 45)
        Me.GridCanalesSGI.MainView = Me.GridView9
        Me.GridCanalesSGI.Name = "GridCanalesSGI"
        Me.GridCanalesSGI.Size = New System.Drawing.Size(720, 218)
        Me.GridCanalesSGI.TabIndex = 16
        Me.GridCanalesSGI.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridView9})
        '
        'GridView9
        '
        Me.GridView9.GridControl = Me.GridCanalesSGI
        Me.GridView9.Name = "GridView9"
        Me.GridView9.OptionsBehavior.AllowAddRows = DevExpress.Utils.DefaultBoolean.[False]
        Me.GridView9.OptionsBehavior.AllowDeleteRows = DevExpress.Utils.DefaultBoolean.[False]
        Me.GridView9.OptionsBehavior.Editable = False
        Me.GridView9.OptionsBehavior.ReadOnly = True
        Me.GridView9.OptionsSelection.MultiSelect = True
        Me.GridView9.OptionsSelection.MultiSelectMode = DevExpress.XtraGrid.Views.Grid.GridMultiSelectMode.CheckBoxRowSelect
        Me.GridView9.OptionsView.ColumnAutoWidth = False
        Me.GridView9.OptionsView.ShowAutoFilterRow = True
        Me.GridView9.OptionsView.ShowFooter = True
        Me.GridView9.VertScrollTipFieldName = "COD_FACTURA"
        '
        'XtraTabControl1
        '
        Me.XtraTabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.XtraTabControl1.Location = New System.Drawing.Point(3, 158)
        Me.XtraTabControl1.Name = "XtraTabControl1"
        Me.XtraTabControl1.Padding = New System.Windows.Forms.Padding(3)
        Me.XtraTabControl1.SelectedTabPage = Me.XtraTabPageSGI
        Me.XtraTabControl1.Size = New System.Drawing.Size(728, 291)
        Me.XtraTabControl1.TabIndex = 21
        Me.XtraTabControl1.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.XtraTabPageSGI, Me.XtraTabPageSTR})
        '
        'XtraTabPageSGI
        '
        Me.XtraTabPageSGI.Controls.Add(Me.GridCanalesSGI)
        Me.XtraTabPageSGI.Controls.Add(Me.PanelControl1)
        Me.XtraTabPageSGI.Name = "XtraTabPageSGI"
        Me.XtraTabPageSGI.Padding = New System.Windows.Forms.Padding(3)
        Me.XtraTabPageSGI.Size = New System.Drawing.Size(726, 266)
        Me.XtraTabPageSGI.Text = "Canales SGI"
        '
        'PanelControl1
        '
        Me.PanelControl1.Controls.Add(Me.ChVerPendientesImportar)
        Me.PanelControl1.Controls.Add(Me.BImportar)
        Me.PanelControl1.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelControl1.Location = New System.Drawing.Point(3, 3)
        Me.PanelControl1.Name = "PanelControl1"
        Me.PanelControl1.Size = New System.Drawing.Size(720, 42)
        Me.PanelControl1.TabIndex = 0
        '
        'ChVerPendientesImportar
        '
        Me.ChVerPendientesImportar.Location = New System.Drawing.Point(183, 11)
        Me.ChVerPendientesImportar.MenuManager = Me.BarManager1
        Me.ChVerPendientesImportar.Name = "ChVerPendientesImportar"
        Me.ChVerPendientesImportar.Properties.Caption = "Sólo pendientes de importar"
        Me.ChVerPendientesImportar.Size = New System.Drawing.Size(164, 20)
        Me.ChVerPendientesImportar.TabIndex = 1
        '
        'BImportar
        '
        Me.BImportar.Enabled = False
        Me.BImportar.ImageOptions.Image = CType(resources.GetObject("BImportar.ImageOptions.Image"), System.Drawing.Image)
        Me.BImportar.Location = New System.Drawing.Point(5, 5)
        Me.BImportar.Name = "BImportar"
        Me.BImportar.Size = New System.Drawing.Size(149, 32)
        Me.BImportar.TabIndex = 0
        Me.BImportar.Text = "Importar a STR"
        '
        'XtraTabPageSTR
        '
        Me.XtraTabPageSTR.Controls.Add(Me.GridCanalesSTR)
        Me.XtraTabPageSTR.Controls.Add(Me.PanelControl2)
        Me.XtraTabPageSTR.Name = "XtraTabPageSTR"
        Me.XtraTabPageSTR.Padding = New System.Windows.Forms.Padding(3)
        Me.XtraTabPageSTR.Size = New System.Drawing.Size(726, 266)
        Me.XtraTabPageSTR.Text = "Canales STR"
        '
        'GridCanalesSTR
        '
        Me.GridCanalesSTR.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridCanalesSTR.Font = New System.Drawing.Font("Tahoma", 14.0!)
        Me.GridCanalesSTR.Location = New System.Drawing.Point(3, 45)
        Me.GridCanalesSTR.MainView = Me.GridView1
        Me.GridCanalesSTR.Name = "GridCanalesSTR"
        Me.GridCanalesSTR.Size = New System.Drawing.Size(720, 218)
        Me.GridCanalesSTR.TabIndex = 17
        Me.GridCanalesSTR.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridView1})
        '
        'GridView1
        '
        Me.GridView1.GridControl = Me.GridCanalesSTR
        Me.GridView1.Name = "GridView1"
        Me.GridView1.OptionsBehavior.AllowAddRows = DevExpress.Utils.DefaultBoolean.[False]
        Me.GridView1.OptionsBehavior.AllowDeleteRows = DevExpress.Utils.DefaultBoolean.[False]
        Me.GridView1.OptionsBehavior.Editable = False
        Me.GridView1.OptionsBehavior.ReadOnly = True
        Me.GridView1.OptionsSelection.MultiSelect = True
        Me.GridView1.OptionsSelection.MultiSelectMode = DevExpress.XtraGrid.Views.Grid.GridMultiSelectMode.CheckBoxRowSelect
        Me.GridView1.OptionsView.ColumnAutoWidth = False
        Me.GridView1.OptionsView.ShowAutoFilterRow = True
        Me.GridView1.OptionsView.ShowFooter = True
        Me.GridView1.VertScrollTipFieldName = "COD_FACTURA"
        '
        'PanelControl2
        '
        Me.PanelControl2.Controls.Add(Me.CoMaquila)
        Me.PanelControl2.Controls.Add(Me.LabelControl1)
        Me.PanelControl2.Controls.Add(Me.TOrdenProd)
        Me.PanelControl2.Controls.Add(Me.LOrdenProd)
        Me.PanelControl2.Controls.Add(Me.ChPendientesAsignar)
        Me.PanelControl2.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelControl2.Location = New System.Drawing.Point(3, 3)
        Me.PanelControl2.Name = "PanelControl2"
        Me.PanelControl2.Size = New System.Drawing.Size(720, 42)
        Me.PanelControl2.TabIndex = 1
        '
        'CoMaquila
        '
        Me.CoMaquila.Location = New System.Drawing.Point(596, 10)
        Me.CoMaquila.MenuManager = Me.BarManager1
        Me.CoMaquila.Name = "CoMaquila"
        Me.CoMaquila.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.CoMaquila.Size = New System.Drawing.Size(73, 20)
        Me.CoMaquila.TabIndex = 5
        '
        'LabelControl1
        '
        Me.LabelControl1.Location = New System.Drawing.Point(554, 13)
        Me.LabelControl1.Name = "LabelControl1"
        Me.LabelControl1.Size = New System.Drawing.Size(36, 13)
        Me.LabelControl1.TabIndex = 4
        Me.LabelControl1.Text = "Maquila"
        '
        'TOrdenProd
        '
        Me.TOrdenProd.Location = New System.Drawing.Point(360, 10)
        Me.TOrdenProd.MenuManager = Me.BarManager1
        Me.TOrdenProd.Name = "TOrdenProd"
        Me.TOrdenProd.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.TOrdenProd.Size = New System.Drawing.Size(157, 20)
        Me.TOrdenProd.TabIndex = 2
        '
        'LOrdenProd
        '
        Me.LOrdenProd.Location = New System.Drawing.Point(244, 13)
        Me.LOrdenProd.Name = "LOrdenProd"
        Me.LOrdenProd.Size = New System.Drawing.Size(100, 13)
        Me.LOrdenProd.TabIndex = 3
        Me.LOrdenProd.Text = "Orden de producción"
        '
        'ChPendientesAsignar
        '
        Me.ChPendientesAsignar.Location = New System.Drawing.Point(23, 10)
        Me.ChPendientesAsignar.MenuManager = Me.BarManager1
        Me.ChPendientesAsignar.Name = "ChPendientesAsignar"
        Me.ChPendientesAsignar.Properties.Caption = "Sólo pendientes de asignar"
        Me.ChPendientesAsignar.Size = New System.Drawing.Size(164, 20)
        Me.ChPendientesAsignar.TabIndex = 2
        '
        'FSeleccionCanalesSGI
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(734, 472)
        Me.Controls.Add(Me.XtraTabControl1)
        Me.Controls.Add(Me.PanelTop)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.KeyPreview = True
        Me.Name = "FSeleccionCanalesSGI"
        Me.Padding = New System.Windows.Forms.Padding(3)
        Me.Text = "Selección de canales"
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PanelTop, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelTop.ResumeLayout(False)
        CType(Me.GridCanalesSGI, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.XtraTabControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.XtraTabControl1.ResumeLayout(False)
        Me.XtraTabPageSGI.ResumeLayout(False)
        CType(Me.PanelControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelControl1.ResumeLayout(False)
        CType(Me.ChVerPendientesImportar.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.XtraTabPageSTR.ResumeLayout(False)
        CType(Me.GridCanalesSTR, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PanelControl2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelControl2.ResumeLayout(False)
        Me.PanelControl2.PerformLayout()
        CType(Me.CoMaquila.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TOrdenProd.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ChPendientesAsignar.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents BarManager1 As DevExpress.XtraBars.BarManager
    Friend WithEvents Bar1 As DevExpress.XtraBars.Bar
    Friend WithEvents Bar2 As DevExpress.XtraBars.Bar
    Friend WithEvents BBI_Aceptar As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BBI_Cancelar As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents Bar3 As DevExpress.XtraBars.Bar
    Friend WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
    Friend WithEvents PanelTop As DevExpress.XtraEditors.PanelControl
    Friend WithEvents GridCanalesSGI As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridView9 As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents GrFecha As StrDX.GroupControlFechas
    Friend WithEvents BBI_RellenarLista As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents XtraTabControl1 As DevExpress.XtraTab.XtraTabControl
    Friend WithEvents XtraTabPageSGI As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents PanelControl1 As DevExpress.XtraEditors.PanelControl
    Friend WithEvents BImportar As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents XtraTabPageSTR As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents GridCanalesSTR As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridView1 As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents PanelControl2 As DevExpress.XtraEditors.PanelControl
    Friend WithEvents ChVerPendientesImportar As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents ChPendientesAsignar As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents TOrdenProd As DevExpress.XtraEditors.ButtonEdit
    Friend WithEvents LOrdenProd As DevExpress.XtraEditors.LabelControl
    Friend WithEvents CoMaquila As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents LabelControl1 As DevExpress.XtraEditors.LabelControl
End Class

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FAsignarAOrdenPT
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FAsignarAOrdenPT))
        Me.GrTipo = New DevExpress.XtraEditors.GroupControl()
        Me.SL_Seleccion = New DevExpress.XtraEditors.SearchLookUpEdit()
        Me.GridView7 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.RaSeleccion = New DevExpress.XtraEditors.RadioGroup()
        Me.BarManager1 = New DevExpress.XtraBars.BarManager(Me.components)
        Me.Bar1 = New DevExpress.XtraBars.Bar()
        Me.Bar2 = New DevExpress.XtraBars.Bar()
        Me.BBI_Aceptar = New DevExpress.XtraBars.BarButtonItem()
        Me.BBI_Cancelar = New DevExpress.XtraBars.BarButtonItem()
        Me.Bar3 = New DevExpress.XtraBars.Bar()
        Me.BSI_Info = New DevExpress.XtraBars.BarStaticItem()
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        Me.BBI_Grabar = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem1 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarSubItem1 = New DevExpress.XtraBars.BarSubItem()
        Me.ChMostrarFases = New DevExpress.XtraBars.BarCheckItem()
        Me.BBI_MostrarFases = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem2 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarSubItem2 = New DevExpress.XtraBars.BarSubItem()
        Me.BBI_Imprimir = New DevExpress.XtraBars.BarButtonItem()
        Me.BBI_VistaPrevia = New DevExpress.XtraBars.BarButtonItem()
        Me.LLista = New DevExpress.XtraBars.BarStaticItem()
        Me.CoLista = New DevExpress.XtraBars.BarEditItem()
        Me.RepositoryItemComboBox1 = New DevExpress.XtraEditors.Repository.RepositoryItemComboBox()
        Me.CoListaPrevision = New DevExpress.XtraBars.BarEditItem()
        Me.RepositoryItemComboBox2 = New DevExpress.XtraEditors.Repository.RepositoryItemComboBox()
        Me.BBI_ImportarPrevPed = New DevExpress.XtraBars.BarButtonItem()
        CType(Me.GrTipo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GrTipo.SuspendLayout()
        CType(Me.SL_Seleccion.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RaSeleccion.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemComboBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemComboBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GrTipo
        '
        Me.GrTipo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.GrTipo.Controls.Add(Me.SL_Seleccion)
        Me.GrTipo.Controls.Add(Me.RaSeleccion)
        Me.GrTipo.Location = New System.Drawing.Point(12, 65)
        Me.GrTipo.Name = "GrTipo"
        Me.GrTipo.Size = New System.Drawing.Size(405, 133)
        Me.GrTipo.TabIndex = 0
        Me.GrTipo.Text = "Indique el valor a asignar:"
        '
        'SL_Seleccion
        '
        Me.SL_Seleccion.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SL_Seleccion.Location = New System.Drawing.Point(166, 86)
        Me.SL_Seleccion.Name = "SL_Seleccion"
        Me.SL_Seleccion.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.SL_Seleccion.Properties.PopupView = Me.GridView7
        Me.SL_Seleccion.Size = New System.Drawing.Size(211, 20)
        Me.SL_Seleccion.TabIndex = 253
        Me.SL_Seleccion.Tag = ""
        Me.SL_Seleccion.Visible = False
        '
        'GridView7
        '
        Me.GridView7.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.RowFocus
        Me.GridView7.Name = "GridView7"
        Me.GridView7.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.GridView7.OptionsView.ShowGroupPanel = False
        '
        'RaSeleccion
        '
        Me.RaSeleccion.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.RaSeleccion.Location = New System.Drawing.Point(14, 28)
        Me.RaSeleccion.Name = "RaSeleccion"
        Me.RaSeleccion.Properties.Items.AddRange(New DevExpress.XtraEditors.Controls.RadioGroupItem() {New DevExpress.XtraEditors.Controls.RadioGroupItem(Nothing, "Valor defecto AM"), New DevExpress.XtraEditors.Controls.RadioGroupItem(Nothing, "Valor defecto PM"), New DevExpress.XtraEditors.Controls.RadioGroupItem(Nothing, "Valor óptimo por defecto"), New DevExpress.XtraEditors.Controls.RadioGroupItem(Nothing, "Valor establecido")})
        Me.RaSeleccion.Size = New System.Drawing.Size(374, 92)
        Me.RaSeleccion.TabIndex = 0
        '
        'BarManager1
        '
        Me.BarManager1.Bars.AddRange(New DevExpress.XtraBars.Bar() {Me.Bar1, Me.Bar2, Me.Bar3})
        Me.BarManager1.DockControls.Add(Me.barDockControlTop)
        Me.BarManager1.DockControls.Add(Me.barDockControlBottom)
        Me.BarManager1.DockControls.Add(Me.barDockControlLeft)
        Me.BarManager1.DockControls.Add(Me.barDockControlRight)
        Me.BarManager1.Form = Me
        Me.BarManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.BBI_Aceptar, Me.BBI_Cancelar, Me.BBI_Grabar, Me.BarButtonItem1, Me.BarSubItem1, Me.BBI_MostrarFases, Me.ChMostrarFases, Me.BarButtonItem2, Me.BarSubItem2, Me.BBI_Imprimir, Me.BBI_VistaPrevia, Me.LLista, Me.CoLista, Me.CoListaPrevision, Me.BBI_ImportarPrevPed, Me.BSI_Info})
        Me.BarManager1.MainMenu = Me.Bar2
        Me.BarManager1.MaxItemId = 17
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
        Me.Bar2.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.BBI_Aceptar, True), New DevExpress.XtraBars.LinkPersistInfo(Me.BBI_Cancelar)})
        Me.Bar2.OptionsBar.MultiLine = True
        Me.Bar2.OptionsBar.UseWholeRow = True
        Me.Bar2.Text = "Menú principal"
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
        Me.Bar3.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.BSI_Info)})
        Me.Bar3.OptionsBar.AllowQuickCustomization = False
        Me.Bar3.OptionsBar.DrawDragBorder = False
        Me.Bar3.OptionsBar.UseWholeRow = True
        Me.Bar3.Text = "Barra de estado"
        '
        'BSI_Info
        '
        Me.BSI_Info.Caption = "..."
        Me.BSI_Info.Id = 16
        Me.BSI_Info.Name = "BSI_Info"
        '
        'barDockControlTop
        '
        Me.barDockControlTop.CausesValidation = False
        Me.barDockControlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.barDockControlTop.Location = New System.Drawing.Point(0, 0)
        Me.barDockControlTop.Manager = Me.BarManager1
        Me.barDockControlTop.Size = New System.Drawing.Size(429, 53)
        '
        'barDockControlBottom
        '
        Me.barDockControlBottom.CausesValidation = False
        Me.barDockControlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.barDockControlBottom.Location = New System.Drawing.Point(0, 208)
        Me.barDockControlBottom.Manager = Me.BarManager1
        Me.barDockControlBottom.Size = New System.Drawing.Size(429, 25)
        '
        'barDockControlLeft
        '
        Me.barDockControlLeft.CausesValidation = False
        Me.barDockControlLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.barDockControlLeft.Location = New System.Drawing.Point(0, 53)
        Me.barDockControlLeft.Manager = Me.BarManager1
        Me.barDockControlLeft.Size = New System.Drawing.Size(0, 155)
        '
        'barDockControlRight
        '
        Me.barDockControlRight.CausesValidation = False
        Me.barDockControlRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.barDockControlRight.Location = New System.Drawing.Point(429, 53)
        Me.barDockControlRight.Manager = Me.BarManager1
        Me.barDockControlRight.Size = New System.Drawing.Size(0, 155)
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
        'BBI_ImportarPrevPed
        '
        Me.BBI_ImportarPrevPed.Caption = "Importar previsiones y pedidos"
        Me.BBI_ImportarPrevPed.Id = 15
        Me.BBI_ImportarPrevPed.Name = "BBI_ImportarPrevPed"
        '
        'FAsignarAOrdenPT
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(429, 233)
        Me.Controls.Add(Me.GrTipo)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.Name = "FAsignarAOrdenPT"
        Me.Text = "Asignar"
        CType(Me.GrTipo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GrTipo.ResumeLayout(False)
        CType(Me.SL_Seleccion.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RaSeleccion.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemComboBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemComboBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GrTipo As DevExpress.XtraEditors.GroupControl
    Friend WithEvents RaSeleccion As DevExpress.XtraEditors.RadioGroup
    Friend WithEvents SL_Seleccion As DevExpress.XtraEditors.SearchLookUpEdit
    Friend WithEvents GridView7 As DevExpress.XtraGrid.Views.Grid.GridView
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
    Friend WithEvents BBI_Grabar As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItem1 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarSubItem1 As DevExpress.XtraBars.BarSubItem
    Friend WithEvents ChMostrarFases As DevExpress.XtraBars.BarCheckItem
    Friend WithEvents BBI_MostrarFases As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItem2 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarSubItem2 As DevExpress.XtraBars.BarSubItem
    Friend WithEvents BBI_Imprimir As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BBI_VistaPrevia As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents LLista As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents CoLista As DevExpress.XtraBars.BarEditItem
    Friend WithEvents RepositoryItemComboBox1 As DevExpress.XtraEditors.Repository.RepositoryItemComboBox
    Friend WithEvents CoListaPrevision As DevExpress.XtraBars.BarEditItem
    Friend WithEvents RepositoryItemComboBox2 As DevExpress.XtraEditors.Repository.RepositoryItemComboBox
    Friend WithEvents BBI_ImportarPrevPed As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BSI_Info As DevExpress.XtraBars.BarStaticItem
End Class

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmInfoLinea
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmInfoLinea))
        Me.PanelTop = New DevExpress.XtraEditors.PanelControl()
        Me.LCodLinea = New DevExpress.XtraEditors.LabelControl()
        Me.LLLinea = New DevExpress.XtraEditors.LabelControl()
        Me.BCerrar = New DevExpress.XtraEditors.SimpleButton()
        Me.UnitOfWork1 = New DevExpress.Xpo.UnitOfWork(Me.components)
        Me.XtraTabControl1 = New DevExpress.XtraTab.XtraTabControl()
        Me.XtraTabPageCab = New DevExpress.XtraTab.XtraTabPage()
        Me.LNombreLinea = New DevExpress.XtraEditors.LabelControl()
        Me.XtraTabPageMaquinas = New DevExpress.XtraTab.XtraTabPage()
        Me.GridMaquinas = New DevExpress.XtraGrid.GridControl()
        Me.GridView1 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.PanelControl2 = New DevExpress.XtraEditors.PanelControl()
        Me.BPing = New DevExpress.XtraEditors.SimpleButton()
        Me.XtraTabPageProduccion = New DevExpress.XtraTab.XtraTabPage()
        Me.GridProduccion = New DevExpress.XtraGrid.GridControl()
        Me.GridView3 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.PanelControl1 = New DevExpress.XtraEditors.PanelControl()
        Me.ChArticulo = New DevExpress.XtraEditors.CheckEdit()
        Me.ChFecha = New DevExpress.XtraEditors.CheckEdit()
        Me.LLDias = New DevExpress.XtraEditors.LabelControl()
        Me.CoDias = New DevExpress.XtraEditors.ComboBoxEdit()
        CType(Me.PanelTop, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelTop.SuspendLayout()
        CType(Me.UnitOfWork1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.XtraTabControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.XtraTabControl1.SuspendLayout()
        Me.XtraTabPageCab.SuspendLayout()
        Me.XtraTabPageMaquinas.SuspendLayout()
        CType(Me.GridMaquinas, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PanelControl2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelControl2.SuspendLayout()
        Me.XtraTabPageProduccion.SuspendLayout()
        CType(Me.GridProduccion, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PanelControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelControl1.SuspendLayout()
        CType(Me.ChArticulo.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ChFecha.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CoDias.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PanelTop
        '
        Me.PanelTop.Controls.Add(Me.LCodLinea)
        Me.PanelTop.Controls.Add(Me.LLLinea)
        Me.PanelTop.Controls.Add(Me.BCerrar)
        Me.PanelTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelTop.Location = New System.Drawing.Point(0, 0)
        Me.PanelTop.Name = "PanelTop"
        Me.PanelTop.Size = New System.Drawing.Size(778, 66)
        Me.PanelTop.TabIndex = 3
        '
        'LCodLinea
        '
        Me.LCodLinea.Appearance.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.LCodLinea.Appearance.Options.UseFont = True
        Me.LCodLinea.Location = New System.Drawing.Point(116, 23)
        Me.LCodLinea.Name = "LCodLinea"
        Me.LCodLinea.Size = New System.Drawing.Size(40, 19)
        Me.LCodLinea.TabIndex = 7
        Me.LCodLinea.Text = "xxxx"
        '
        'LLLinea
        '
        Me.LLLinea.Appearance.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.LLLinea.Appearance.Options.UseFont = True
        Me.LLLinea.Location = New System.Drawing.Point(27, 23)
        Me.LLLinea.Name = "LLLinea"
        Me.LLLinea.Size = New System.Drawing.Size(70, 19)
        Me.LLLinea.TabIndex = 6
        Me.LLLinea.Text = "Nº Línea"
        '
        'BCerrar
        '
        Me.BCerrar.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BCerrar.Appearance.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Bold)
        Me.BCerrar.Appearance.Options.UseFont = True
        Me.BCerrar.Image = CType(resources.GetObject("BCerrar.Image"), System.Drawing.Image)
        Me.BCerrar.Location = New System.Drawing.Point(590, 9)
        Me.BCerrar.Name = "BCerrar"
        Me.BCerrar.Size = New System.Drawing.Size(177, 48)
        Me.BCerrar.TabIndex = 0
        Me.BCerrar.Text = "(F11)  CERRAR"
        '
        'UnitOfWork1
        '
        Me.UnitOfWork1.IsObjectModifiedOnNonPersistentPropertyChange = Nothing
        Me.UnitOfWork1.TrackPropertiesModifications = False
        '
        'XtraTabControl1
        '
        Me.XtraTabControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.XtraTabControl1.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.XtraTabControl1.Appearance.Options.UseFont = True
        Me.XtraTabControl1.AppearancePage.Header.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.XtraTabControl1.AppearancePage.Header.Options.UseFont = True
        Me.XtraTabControl1.AppearancePage.PageClient.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.XtraTabControl1.AppearancePage.PageClient.Options.UseFont = True
        Me.XtraTabControl1.Location = New System.Drawing.Point(10, 73)
        Me.XtraTabControl1.Name = "XtraTabControl1"
        Me.XtraTabControl1.SelectedTabPage = Me.XtraTabPageCab
        Me.XtraTabControl1.Size = New System.Drawing.Size(759, 403)
        Me.XtraTabControl1.TabIndex = 4
        Me.XtraTabControl1.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.XtraTabPageCab, Me.XtraTabPageMaquinas, Me.XtraTabPageProduccion})
        '
        'XtraTabPageCab
        '
        Me.XtraTabPageCab.Controls.Add(Me.LNombreLinea)
        Me.XtraTabPageCab.Name = "XtraTabPageCab"
        Me.XtraTabPageCab.Size = New System.Drawing.Size(753, 375)
        Me.XtraTabPageCab.Text = "Datos principales"
        '
        'LNombreLinea
        '
        Me.LNombreLinea.Appearance.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.LNombreLinea.Appearance.Options.UseFont = True
        Me.LNombreLinea.Location = New System.Drawing.Point(16, 17)
        Me.LNombreLinea.Name = "LNombreLinea"
        Me.LNombreLinea.Size = New System.Drawing.Size(148, 19)
        Me.LNombreLinea.TabIndex = 7
        Me.LNombreLinea.Text = "(Nombre de línea)"
        '
        'XtraTabPageMaquinas
        '
        Me.XtraTabPageMaquinas.Controls.Add(Me.GridMaquinas)
        Me.XtraTabPageMaquinas.Controls.Add(Me.PanelControl2)
        Me.XtraTabPageMaquinas.Name = "XtraTabPageMaquinas"
        Me.XtraTabPageMaquinas.Padding = New System.Windows.Forms.Padding(3)
        Me.XtraTabPageMaquinas.Size = New System.Drawing.Size(753, 375)
        Me.XtraTabPageMaquinas.Text = "Máquinas"
        '
        'GridMaquinas
        '
        Me.GridMaquinas.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridMaquinas.Location = New System.Drawing.Point(3, 58)
        Me.GridMaquinas.MainView = Me.GridView1
        Me.GridMaquinas.Name = "GridMaquinas"
        Me.GridMaquinas.Size = New System.Drawing.Size(747, 314)
        Me.GridMaquinas.TabIndex = 14
        Me.GridMaquinas.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridView1})
        '
        'GridView1
        '
        Me.GridView1.GridControl = Me.GridMaquinas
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
        Me.PanelControl2.Controls.Add(Me.BPing)
        Me.PanelControl2.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelControl2.Location = New System.Drawing.Point(3, 3)
        Me.PanelControl2.Name = "PanelControl2"
        Me.PanelControl2.Size = New System.Drawing.Size(747, 55)
        Me.PanelControl2.TabIndex = 0
        '
        'BPing
        '
        Me.BPing.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BPing.Appearance.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Bold)
        Me.BPing.Appearance.Options.UseFont = True
        Me.BPing.Image = CType(resources.GetObject("BPing.Image"), System.Drawing.Image)
        Me.BPing.Location = New System.Drawing.Point(5, 5)
        Me.BPing.Name = "BPing"
        Me.BPing.Size = New System.Drawing.Size(91, 46)
        Me.BPing.TabIndex = 1
        Me.BPing.Text = "Ping"
        '
        'XtraTabPageProduccion
        '
        Me.XtraTabPageProduccion.Controls.Add(Me.GridProduccion)
        Me.XtraTabPageProduccion.Controls.Add(Me.PanelControl1)
        Me.XtraTabPageProduccion.Name = "XtraTabPageProduccion"
        Me.XtraTabPageProduccion.Padding = New System.Windows.Forms.Padding(3)
        Me.XtraTabPageProduccion.Size = New System.Drawing.Size(753, 375)
        Me.XtraTabPageProduccion.Text = "Producción"
        '
        'GridProduccion
        '
        Me.GridProduccion.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridProduccion.Location = New System.Drawing.Point(3, 58)
        Me.GridProduccion.MainView = Me.GridView3
        Me.GridProduccion.Name = "GridProduccion"
        Me.GridProduccion.Size = New System.Drawing.Size(747, 314)
        Me.GridProduccion.TabIndex = 14
        Me.GridProduccion.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridView3})
        '
        'GridView3
        '
        Me.GridView3.GridControl = Me.GridProduccion
        Me.GridView3.Name = "GridView3"
        Me.GridView3.OptionsBehavior.AllowAddRows = DevExpress.Utils.DefaultBoolean.[False]
        Me.GridView3.OptionsBehavior.AllowDeleteRows = DevExpress.Utils.DefaultBoolean.[False]
        Me.GridView3.OptionsBehavior.Editable = False
        Me.GridView3.OptionsBehavior.ReadOnly = True
        Me.GridView3.OptionsSelection.MultiSelect = True
        Me.GridView3.OptionsView.ColumnAutoWidth = False
        Me.GridView3.OptionsView.ShowFooter = True
        Me.GridView3.VertScrollTipFieldName = "COD_FACTURA"
        '
        'PanelControl1
        '
        Me.PanelControl1.Controls.Add(Me.CoDias)
        Me.PanelControl1.Controls.Add(Me.LLDias)
        Me.PanelControl1.Controls.Add(Me.ChArticulo)
        Me.PanelControl1.Controls.Add(Me.ChFecha)
        Me.PanelControl1.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelControl1.Location = New System.Drawing.Point(3, 3)
        Me.PanelControl1.Name = "PanelControl1"
        Me.PanelControl1.Size = New System.Drawing.Size(747, 55)
        Me.PanelControl1.TabIndex = 0
        '
        'ChArticulo
        '
        Me.ChArticulo.Location = New System.Drawing.Point(120, 15)
        Me.ChArticulo.Name = "ChArticulo"
        Me.ChArticulo.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.ChArticulo.Properties.Appearance.Options.UseFont = True
        Me.ChArticulo.Properties.Caption = "Artículo"
        Me.ChArticulo.Size = New System.Drawing.Size(103, 23)
        Me.ChArticulo.TabIndex = 5
        '
        'ChFecha
        '
        Me.ChFecha.EditValue = True
        Me.ChFecha.Location = New System.Drawing.Point(13, 15)
        Me.ChFecha.Name = "ChFecha"
        Me.ChFecha.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.ChFecha.Properties.Appearance.Options.UseFont = True
        Me.ChFecha.Properties.Caption = "Fecha"
        Me.ChFecha.Size = New System.Drawing.Size(101, 23)
        Me.ChFecha.TabIndex = 4
        '
        'LLDias
        '
        Me.LLDias.Appearance.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.LLDias.Appearance.Options.UseFont = True
        Me.LLDias.Location = New System.Drawing.Point(514, 17)
        Me.LLDias.Name = "LLDias"
        Me.LLDias.Size = New System.Drawing.Size(35, 19)
        Me.LLDias.TabIndex = 8
        Me.LLDias.Text = "Días"
        '
        'CoDias
        '
        Me.CoDias.Location = New System.Drawing.Point(567, 14)
        Me.CoDias.Name = "CoDias"
        Me.CoDias.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.CoDias.Properties.Appearance.Options.UseFont = True
        Me.CoDias.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.CoDias.Size = New System.Drawing.Size(100, 26)
        Me.CoDias.TabIndex = 9
        '
        'FInfoLinea
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(778, 488)
        Me.Controls.Add(Me.XtraTabControl1)
        Me.Controls.Add(Me.PanelTop)
        Me.KeyPreview = True
        Me.Name = "FInfoLinea"
        Me.Text = "Información de la línea de producción"
        CType(Me.PanelTop, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelTop.ResumeLayout(False)
        Me.PanelTop.PerformLayout()
        CType(Me.UnitOfWork1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.XtraTabControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.XtraTabControl1.ResumeLayout(False)
        Me.XtraTabPageCab.ResumeLayout(False)
        Me.XtraTabPageCab.PerformLayout()
        Me.XtraTabPageMaquinas.ResumeLayout(False)
        CType(Me.GridMaquinas, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PanelControl2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelControl2.ResumeLayout(False)
        Me.XtraTabPageProduccion.ResumeLayout(False)
        CType(Me.GridProduccion, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PanelControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelControl1.ResumeLayout(False)
        Me.PanelControl1.PerformLayout()
        CType(Me.ChArticulo.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ChFecha.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CoDias.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PanelTop As DevExpress.XtraEditors.PanelControl
    Friend WithEvents BCerrar As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents UnitOfWork1 As DevExpress.Xpo.UnitOfWork
    Friend WithEvents LCodLinea As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LLLinea As DevExpress.XtraEditors.LabelControl
    Friend WithEvents XtraTabControl1 As DevExpress.XtraTab.XtraTabControl
    Friend WithEvents XtraTabPageCab As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents LNombreLinea As DevExpress.XtraEditors.LabelControl
    Friend WithEvents XtraTabPageMaquinas As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents XtraTabPageProduccion As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents GridMaquinas As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridView1 As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents PanelControl2 As DevExpress.XtraEditors.PanelControl
    Friend WithEvents GridProduccion As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridView3 As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents PanelControl1 As DevExpress.XtraEditors.PanelControl
    Friend WithEvents BPing As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents ChArticulo As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents ChFecha As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents CoDias As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents LLDias As DevExpress.XtraEditors.LabelControl
End Class

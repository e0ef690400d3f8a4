<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FGraficoProduccion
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FGraficoProduccion))
        Me.PanelTop = New DevExpress.XtraEditors.PanelControl()
        Me.TArticulo = New DevExpress.XtraEditors.TextEdit()
        Me.LArticulo = New DevExpress.XtraEditors.LabelControl()
        Me.ChPorGraficoPlataforma = New DevExpress.XtraEditors.CheckButton()
        Me.ChGraficoPorLineas = New DevExpress.XtraEditors.CheckButton()
        Me.BRefrescar = New DevExpress.XtraEditors.SimpleButton()
        Me.TFecha = New DevExpress.XtraEditors.DateEdit()
        Me.LLLinea = New DevExpress.XtraEditors.LabelControl()
        Me.BCerrar = New DevExpress.XtraEditors.SimpleButton()
        Me.SplitC = New DevExpress.XtraEditors.SplitContainerControl()
        Me.Pict1 = New System.Windows.Forms.PictureBox()
        CType(Me.PanelTop, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelTop.SuspendLayout()
        CType(Me.TArticulo.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TFecha.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TFecha.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SplitC, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitC.SuspendLayout()
        CType(Me.Pict1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PanelTop
        '
        Me.PanelTop.Controls.Add(Me.TArticulo)
        Me.PanelTop.Controls.Add(Me.LArticulo)
        Me.PanelTop.Controls.Add(Me.ChPorGraficoPlataforma)
        Me.PanelTop.Controls.Add(Me.ChGraficoPorLineas)
        Me.PanelTop.Controls.Add(Me.BRefrescar)
        Me.PanelTop.Controls.Add(Me.TFecha)
        Me.PanelTop.Controls.Add(Me.LLLinea)
        Me.PanelTop.Controls.Add(Me.BCerrar)
        Me.PanelTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelTop.Location = New System.Drawing.Point(0, 0)
        Me.PanelTop.Name = "PanelTop"
        Me.PanelTop.Size = New System.Drawing.Size(1023, 63)
        Me.PanelTop.TabIndex = 0
        '
        'TArticulo
        '
        Me.TArticulo.Location = New System.Drawing.Point(703, 18)
        Me.TArticulo.Name = "TArticulo"
        Me.TArticulo.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 12.0!)
        Me.TArticulo.Properties.Appearance.Options.UseFont = True
        Me.TArticulo.Size = New System.Drawing.Size(100, 26)
        Me.TArticulo.TabIndex = 14
        '
        'LArticulo
        '
        Me.LArticulo.Appearance.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.LArticulo.Appearance.Options.UseFont = True
        Me.LArticulo.Location = New System.Drawing.Point(636, 21)
        Me.LArticulo.Name = "LArticulo"
        Me.LArticulo.Size = New System.Drawing.Size(64, 19)
        Me.LArticulo.TabIndex = 13
        Me.LArticulo.Text = "Artículo"
        '
        'ChPorGraficoPlataforma
        '
        Me.ChPorGraficoPlataforma.Appearance.Font = New System.Drawing.Font("Tahoma", 12.0!)
        Me.ChPorGraficoPlataforma.Appearance.Options.UseFont = True
        Me.ChPorGraficoPlataforma.GroupIndex = 1
        Me.ChPorGraficoPlataforma.Location = New System.Drawing.Point(462, 10)
        Me.ChPorGraficoPlataforma.Name = "ChPorGraficoPlataforma"
        Me.ChPorGraficoPlataforma.Size = New System.Drawing.Size(147, 41)
        Me.ChPorGraficoPlataforma.TabIndex = 12
        Me.ChPorGraficoPlataforma.TabStop = False
        Me.ChPorGraficoPlataforma.Text = "Plataformas"
        '
        'ChGraficoPorLineas
        '
        Me.ChGraficoPorLineas.Appearance.Font = New System.Drawing.Font("Tahoma", 12.0!)
        Me.ChGraficoPorLineas.Appearance.Options.UseFont = True
        Me.ChGraficoPorLineas.Checked = True
        Me.ChGraficoPorLineas.GroupIndex = 1
        Me.ChGraficoPorLineas.Location = New System.Drawing.Point(332, 10)
        Me.ChGraficoPorLineas.Name = "ChGraficoPorLineas"
        Me.ChGraficoPorLineas.Size = New System.Drawing.Size(112, 41)
        Me.ChGraficoPorLineas.TabIndex = 11
        Me.ChGraficoPorLineas.Text = "Líneas"
        '
        'BRefrescar
        '
        Me.BRefrescar.Appearance.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Bold)
        Me.BRefrescar.Appearance.Options.UseFont = True
        Me.BRefrescar.ImageOptions.ImageToTextAlignment = DevExpress.XtraEditors.ImageAlignToText.LeftCenter
        Me.BRefrescar.ImageOptions.Location = DevExpress.XtraEditors.ImageLocation.MiddleLeft
        Me.BRefrescar.ImageOptions.SvgImage = CType(resources.GetObject("BRefrescar.ImageOptions.SvgImage"), DevExpress.Utils.Svg.SvgImage)
        Me.BRefrescar.Location = New System.Drawing.Point(12, 5)
        Me.BRefrescar.Name = "BRefrescar"
        Me.BRefrescar.Size = New System.Drawing.Size(49, 48)
        Me.BRefrescar.TabIndex = 10
        '
        'TFecha
        '
        Me.TFecha.EditValue = Nothing
        Me.TFecha.Location = New System.Drawing.Point(157, 18)
        Me.TFecha.Name = "TFecha"
        Me.TFecha.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 12.0!)
        Me.TFecha.Properties.Appearance.Options.UseFont = True
        Me.TFecha.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.TFecha.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.TFecha.Size = New System.Drawing.Size(129, 26)
        Me.TFecha.TabIndex = 9
        '
        'LLLinea
        '
        Me.LLLinea.Appearance.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.LLLinea.Appearance.Options.UseFont = True
        Me.LLLinea.Location = New System.Drawing.Point(95, 21)
        Me.LLLinea.Name = "LLLinea"
        Me.LLLinea.Size = New System.Drawing.Size(47, 19)
        Me.LLLinea.TabIndex = 7
        Me.LLLinea.Text = "Fecha"
        '
        'BCerrar
        '
        Me.BCerrar.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BCerrar.Appearance.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Bold)
        Me.BCerrar.Appearance.Options.UseFont = True
        Me.BCerrar.ImageOptions.SvgImage = CType(resources.GetObject("BCerrar.ImageOptions.SvgImage"), DevExpress.Utils.Svg.SvgImage)
        Me.BCerrar.Location = New System.Drawing.Point(834, 5)
        Me.BCerrar.Name = "BCerrar"
        Me.BCerrar.Size = New System.Drawing.Size(177, 48)
        Me.BCerrar.TabIndex = 1
        Me.BCerrar.Text = "(F11)  CERRAR"
        '
        'SplitC
        '
        Me.SplitC.Collapsed = True
        Me.SplitC.CollapsePanel = DevExpress.XtraEditors.SplitCollapsePanel.Panel2
        Me.SplitC.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitC.Horizontal = False
        Me.SplitC.Location = New System.Drawing.Point(0, 63)
        Me.SplitC.Name = "SplitC"
        '
        'SplitC.Panel1
        '
        Me.SplitC.Panel1.Controls.Add(Me.Pict1)
        Me.SplitC.Panel1.Text = "Panel1"
        Me.SplitC.Panel2.Text = "Panel2"
        Me.SplitC.Size = New System.Drawing.Size(1023, 391)
        Me.SplitC.SplitterPosition = 176
        Me.SplitC.TabIndex = 1
        Me.SplitC.Text = "SplitContainerControl1"
        '
        'Pict1
        '
        Me.Pict1.BackColor = System.Drawing.Color.White
        Me.Pict1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Pict1.Location = New System.Drawing.Point(0, 0)
        Me.Pict1.Name = "Pict1"
        Me.Pict1.Size = New System.Drawing.Size(1023, 381)
        Me.Pict1.TabIndex = 1
        Me.Pict1.TabStop = False
        '
        'FGraficoProduccion
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1023, 454)
        Me.Controls.Add(Me.SplitC)
        Me.Controls.Add(Me.PanelTop)
        Me.KeyPreview = True
        Me.Name = "FGraficoProduccion"
        Me.Tag = "GRAFICO"
        Me.Text = "Gráfico de producción"
        CType(Me.PanelTop, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelTop.ResumeLayout(False)
        Me.PanelTop.PerformLayout()
        CType(Me.TArticulo.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TFecha.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TFecha.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SplitC, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitC.ResumeLayout(False)
        CType(Me.Pict1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents PanelTop As DevExpress.XtraEditors.PanelControl
    Friend WithEvents BCerrar As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents TFecha As DevExpress.XtraEditors.DateEdit
    Friend WithEvents LLLinea As DevExpress.XtraEditors.LabelControl
    Friend WithEvents BRefrescar As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents SplitC As DevExpress.XtraEditors.SplitContainerControl
    Friend WithEvents Pict1 As PictureBox
    Friend WithEvents ChGraficoPorLineas As DevExpress.XtraEditors.CheckButton
    Friend WithEvents ChPorGraficoPlataforma As DevExpress.XtraEditors.CheckButton
    Friend WithEvents TArticulo As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LArticulo As DevExpress.XtraEditors.LabelControl
End Class

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FEnfardadoManual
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FEnfardadoManual))
        Me.PanelTop = New DevExpress.XtraEditors.PanelControl()
        Me.BCerrar = New DevExpress.XtraEditors.SimpleButton()
        Me.PanelLinea = New DevExpress.XtraEditors.PanelControl()
        Me.LInfoComEti = New System.Windows.Forms.Label()
        Me.Ch_L05 = New DevExpress.XtraEditors.CheckButton()
        Me.Ch_L06 = New DevExpress.XtraEditors.CheckButton()
        Me.Ch_L18 = New DevExpress.XtraEditors.CheckButton()
        Me.Ch_L17 = New DevExpress.XtraEditors.CheckButton()
        Me.Ch_L16 = New DevExpress.XtraEditors.CheckButton()
        Me.Ch_L15 = New DevExpress.XtraEditors.CheckButton()
        Me.Ch_L14 = New DevExpress.XtraEditors.CheckButton()
        Me.Ch_L13 = New DevExpress.XtraEditors.CheckButton()
        Me.Ch_L12 = New DevExpress.XtraEditors.CheckButton()
        Me.Ch_L11 = New DevExpress.XtraEditors.CheckButton()
        Me.LLPosicionPesaje = New DevExpress.XtraEditors.LabelControl()
        Me.PanelRecetaEti = New DevExpress.XtraEditors.PanelControl()
        Me.Ch_E3 = New DevExpress.XtraEditors.CheckButton()
        Me.LabelControl1 = New DevExpress.XtraEditors.LabelControl()
        Me.Ch_E2 = New DevExpress.XtraEditors.CheckButton()
        Me.Ch_E1 = New DevExpress.XtraEditors.CheckButton()
        Me.Ch_E0 = New DevExpress.XtraEditors.CheckButton()
        Me.Ch_R04 = New DevExpress.XtraEditors.CheckButton()
        Me.Ch_R03 = New DevExpress.XtraEditors.CheckButton()
        Me.Ch_R02 = New DevExpress.XtraEditors.CheckButton()
        Me.Ch_R01 = New DevExpress.XtraEditors.CheckButton()
        Me.LReceta = New DevExpress.XtraEditors.LabelControl()
        Me.PanelControl3 = New DevExpress.XtraEditors.PanelControl()
        Me.B2palets = New DevExpress.XtraEditors.SimpleButton()
        Me.B1palets = New DevExpress.XtraEditors.SimpleButton()
        Me.B0palets = New DevExpress.XtraEditors.SimpleButton()
        Me.BMenosPalets = New DevExpress.XtraEditors.SimpleButton()
        Me.BMasPalets = New DevExpress.XtraEditors.SimpleButton()
        Me.CoNPalets = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.LabelControl10 = New DevExpress.XtraEditors.LabelControl()
        Me.B0 = New DevExpress.XtraEditors.SimpleButton()
        Me.BLineaProduccion = New DevExpress.XtraEditors.SimpleButton()
        Me.CoLineaProduccion = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.LLineaProduccion = New DevExpress.XtraEditors.LabelControl()
        Me.BCliente = New DevExpress.XtraEditors.SimpleButton()
        Me.CoCliente = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.LCliente = New DevExpress.XtraEditors.LabelControl()
        Me.BMenosUnidades = New DevExpress.XtraEditors.SimpleButton()
        Me.BMasUnidades = New DevExpress.XtraEditors.SimpleButton()
        Me.CoNUnidades = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.LabelControl7 = New DevExpress.XtraEditors.LabelControl()
        Me.BArticulo = New DevExpress.XtraEditors.SimpleButton()
        Me.BPedido = New DevExpress.XtraEditors.SimpleButton()
        Me.BCentro = New DevExpress.XtraEditors.SimpleButton()
        Me.BFechaEntrega = New DevExpress.XtraEditors.SimpleButton()
        Me.B72 = New DevExpress.XtraEditors.SimpleButton()
        Me.B48 = New DevExpress.XtraEditors.SimpleButton()
        Me.CoArticulo = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.CoPedido = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.TFechaEntrega = New DevExpress.XtraEditors.ButtonEdit()
        Me.LabelControl6 = New DevExpress.XtraEditors.LabelControl()
        Me.CoCentro = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.BMenosCajas = New DevExpress.XtraEditors.SimpleButton()
        Me.BMasCajas = New DevExpress.XtraEditors.SimpleButton()
        Me.CoNCajas = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.LabelControl5 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl4 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl3 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl2 = New DevExpress.XtraEditors.LabelControl()
        Me.TDatosEnvio = New DevExpress.XtraEditors.TextEdit()
        Me.BEnviar = New DevExpress.XtraEditors.SimpleButton()
        CType(Me.PanelTop, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelTop.SuspendLayout()
        CType(Me.PanelLinea, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelLinea.SuspendLayout()
        CType(Me.PanelRecetaEti, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelRecetaEti.SuspendLayout()
        CType(Me.PanelControl3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelControl3.SuspendLayout()
        CType(Me.CoNPalets.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CoLineaProduccion.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CoCliente.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CoNUnidades.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CoArticulo.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CoPedido.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TFechaEntrega.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CoCentro.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CoNCajas.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TDatosEnvio.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PanelTop
        '
        Me.PanelTop.Controls.Add(Me.BCerrar)
        Me.PanelTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelTop.Location = New System.Drawing.Point(0, 0)
        Me.PanelTop.Name = "PanelTop"
        Me.PanelTop.Size = New System.Drawing.Size(883, 56)
        Me.PanelTop.TabIndex = 0
        '
        'BCerrar
        '
        Me.BCerrar.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BCerrar.Appearance.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Bold)
        Me.BCerrar.Appearance.Options.UseFont = True
        Me.BCerrar.ImageOptions.Image = CType(resources.GetObject("BCerrar.ImageOptions.Image"), System.Drawing.Image)
        Me.BCerrar.Location = New System.Drawing.Point(694, 5)
        Me.BCerrar.Name = "BCerrar"
        Me.BCerrar.Size = New System.Drawing.Size(177, 48)
        Me.BCerrar.TabIndex = 1
        Me.BCerrar.Text = "(F11)  CERRAR"
        '
        'PanelLinea
        '
        Me.PanelLinea.Controls.Add(Me.LInfoComEti)
        Me.PanelLinea.Controls.Add(Me.Ch_L05)
        Me.PanelLinea.Controls.Add(Me.Ch_L06)
        Me.PanelLinea.Controls.Add(Me.Ch_L18)
        Me.PanelLinea.Controls.Add(Me.Ch_L17)
        Me.PanelLinea.Controls.Add(Me.Ch_L16)
        Me.PanelLinea.Controls.Add(Me.Ch_L15)
        Me.PanelLinea.Controls.Add(Me.Ch_L14)
        Me.PanelLinea.Controls.Add(Me.Ch_L13)
        Me.PanelLinea.Controls.Add(Me.Ch_L12)
        Me.PanelLinea.Controls.Add(Me.Ch_L11)
        Me.PanelLinea.Controls.Add(Me.LLPosicionPesaje)
        Me.PanelLinea.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelLinea.Location = New System.Drawing.Point(0, 56)
        Me.PanelLinea.Name = "PanelLinea"
        Me.PanelLinea.Size = New System.Drawing.Size(883, 80)
        Me.PanelLinea.TabIndex = 1
        '
        'LInfoComEti
        '
        Me.LInfoComEti.BackColor = System.Drawing.Color.Purple
        Me.LInfoComEti.Location = New System.Drawing.Point(12, 48)
        Me.LInfoComEti.Name = "LInfoComEti"
        Me.LInfoComEti.Size = New System.Drawing.Size(8, 8)
        Me.LInfoComEti.TabIndex = 23
        '
        'Ch_L05
        '
        Me.Ch_L05.Appearance.Font = New System.Drawing.Font("Tahoma", 30.0!, System.Drawing.FontStyle.Bold)
        Me.Ch_L05.Appearance.Options.UseFont = True
        Me.Ch_L05.AppearancePressed.BackColor = System.Drawing.Color.Lime
        Me.Ch_L05.AppearancePressed.Options.UseBackColor = True
        Me.Ch_L05.ButtonStyle = DevExpress.XtraEditors.Controls.BorderStyles.Flat
        Me.Ch_L05.GroupIndex = 10
        Me.Ch_L05.Location = New System.Drawing.Point(72, 6)
        Me.Ch_L05.Name = "Ch_L05"
        Me.Ch_L05.Size = New System.Drawing.Size(70, 68)
        Me.Ch_L05.TabIndex = 12
        Me.Ch_L05.TabStop = False
        Me.Ch_L05.Text = "05"
        '
        'Ch_L06
        '
        Me.Ch_L06.Appearance.Font = New System.Drawing.Font("Tahoma", 30.0!, System.Drawing.FontStyle.Bold)
        Me.Ch_L06.Appearance.Options.UseFont = True
        Me.Ch_L06.AppearancePressed.BackColor = System.Drawing.Color.Lime
        Me.Ch_L06.AppearancePressed.Options.UseBackColor = True
        Me.Ch_L06.ButtonStyle = DevExpress.XtraEditors.Controls.BorderStyles.Flat
        Me.Ch_L06.GroupIndex = 10
        Me.Ch_L06.Location = New System.Drawing.Point(147, 6)
        Me.Ch_L06.Name = "Ch_L06"
        Me.Ch_L06.Size = New System.Drawing.Size(70, 68)
        Me.Ch_L06.TabIndex = 11
        Me.Ch_L06.TabStop = False
        Me.Ch_L06.Text = "06"
        '
        'Ch_L18
        '
        Me.Ch_L18.Appearance.Font = New System.Drawing.Font("Tahoma", 30.0!, System.Drawing.FontStyle.Bold)
        Me.Ch_L18.Appearance.Options.UseFont = True
        Me.Ch_L18.AppearancePressed.BackColor = System.Drawing.Color.Lime
        Me.Ch_L18.AppearancePressed.Options.UseBackColor = True
        Me.Ch_L18.ButtonStyle = DevExpress.XtraEditors.Controls.BorderStyles.Flat
        Me.Ch_L18.GroupIndex = 10
        Me.Ch_L18.Location = New System.Drawing.Point(752, 6)
        Me.Ch_L18.Name = "Ch_L18"
        Me.Ch_L18.Size = New System.Drawing.Size(70, 68)
        Me.Ch_L18.TabIndex = 10
        Me.Ch_L18.TabStop = False
        Me.Ch_L18.Text = "18"
        '
        'Ch_L17
        '
        Me.Ch_L17.Appearance.Font = New System.Drawing.Font("Tahoma", 30.0!, System.Drawing.FontStyle.Bold)
        Me.Ch_L17.Appearance.Options.UseFont = True
        Me.Ch_L17.AppearancePressed.BackColor = System.Drawing.Color.Lime
        Me.Ch_L17.AppearancePressed.Options.UseBackColor = True
        Me.Ch_L17.ButtonStyle = DevExpress.XtraEditors.Controls.BorderStyles.Flat
        Me.Ch_L17.GroupIndex = 10
        Me.Ch_L17.Location = New System.Drawing.Point(676, 6)
        Me.Ch_L17.Name = "Ch_L17"
        Me.Ch_L17.Size = New System.Drawing.Size(70, 68)
        Me.Ch_L17.TabIndex = 9
        Me.Ch_L17.TabStop = False
        Me.Ch_L17.Text = "17"
        '
        'Ch_L16
        '
        Me.Ch_L16.Appearance.Font = New System.Drawing.Font("Tahoma", 30.0!, System.Drawing.FontStyle.Bold)
        Me.Ch_L16.Appearance.Options.UseFont = True
        Me.Ch_L16.AppearancePressed.BackColor = System.Drawing.Color.Lime
        Me.Ch_L16.AppearancePressed.Options.UseBackColor = True
        Me.Ch_L16.ButtonStyle = DevExpress.XtraEditors.Controls.BorderStyles.Flat
        Me.Ch_L16.GroupIndex = 10
        Me.Ch_L16.Location = New System.Drawing.Point(600, 6)
        Me.Ch_L16.Name = "Ch_L16"
        Me.Ch_L16.Size = New System.Drawing.Size(70, 68)
        Me.Ch_L16.TabIndex = 8
        Me.Ch_L16.TabStop = False
        Me.Ch_L16.Text = "16"
        '
        'Ch_L15
        '
        Me.Ch_L15.Appearance.Font = New System.Drawing.Font("Tahoma", 30.0!, System.Drawing.FontStyle.Bold)
        Me.Ch_L15.Appearance.Options.UseFont = True
        Me.Ch_L15.AppearancePressed.BackColor = System.Drawing.Color.Lime
        Me.Ch_L15.AppearancePressed.Options.UseBackColor = True
        Me.Ch_L15.ButtonStyle = DevExpress.XtraEditors.Controls.BorderStyles.Flat
        Me.Ch_L15.GroupIndex = 10
        Me.Ch_L15.Location = New System.Drawing.Point(524, 6)
        Me.Ch_L15.Name = "Ch_L15"
        Me.Ch_L15.Size = New System.Drawing.Size(70, 68)
        Me.Ch_L15.TabIndex = 7
        Me.Ch_L15.TabStop = False
        Me.Ch_L15.Text = "15"
        '
        'Ch_L14
        '
        Me.Ch_L14.Appearance.Font = New System.Drawing.Font("Tahoma", 30.0!, System.Drawing.FontStyle.Bold)
        Me.Ch_L14.Appearance.Options.UseFont = True
        Me.Ch_L14.AppearancePressed.BackColor = System.Drawing.Color.Lime
        Me.Ch_L14.AppearancePressed.Options.UseBackColor = True
        Me.Ch_L14.ButtonStyle = DevExpress.XtraEditors.Controls.BorderStyles.Flat
        Me.Ch_L14.GroupIndex = 10
        Me.Ch_L14.Location = New System.Drawing.Point(449, 6)
        Me.Ch_L14.Name = "Ch_L14"
        Me.Ch_L14.Size = New System.Drawing.Size(70, 68)
        Me.Ch_L14.TabIndex = 6
        Me.Ch_L14.TabStop = False
        Me.Ch_L14.Text = "14"
        '
        'Ch_L13
        '
        Me.Ch_L13.Appearance.Font = New System.Drawing.Font("Tahoma", 30.0!, System.Drawing.FontStyle.Bold)
        Me.Ch_L13.Appearance.Options.UseFont = True
        Me.Ch_L13.AppearancePressed.BackColor = System.Drawing.Color.Lime
        Me.Ch_L13.AppearancePressed.Options.UseBackColor = True
        Me.Ch_L13.ButtonStyle = DevExpress.XtraEditors.Controls.BorderStyles.Flat
        Me.Ch_L13.GroupIndex = 10
        Me.Ch_L13.Location = New System.Drawing.Point(374, 6)
        Me.Ch_L13.Name = "Ch_L13"
        Me.Ch_L13.Size = New System.Drawing.Size(70, 68)
        Me.Ch_L13.TabIndex = 5
        Me.Ch_L13.TabStop = False
        Me.Ch_L13.Text = "13"
        '
        'Ch_L12
        '
        Me.Ch_L12.Appearance.Font = New System.Drawing.Font("Tahoma", 30.0!, System.Drawing.FontStyle.Bold)
        Me.Ch_L12.Appearance.Options.UseFont = True
        Me.Ch_L12.AppearancePressed.BackColor = System.Drawing.Color.Lime
        Me.Ch_L12.AppearancePressed.Options.UseBackColor = True
        Me.Ch_L12.ButtonStyle = DevExpress.XtraEditors.Controls.BorderStyles.Flat
        Me.Ch_L12.GroupIndex = 10
        Me.Ch_L12.Location = New System.Drawing.Point(298, 6)
        Me.Ch_L12.Name = "Ch_L12"
        Me.Ch_L12.Size = New System.Drawing.Size(70, 68)
        Me.Ch_L12.TabIndex = 4
        Me.Ch_L12.TabStop = False
        Me.Ch_L12.Text = "12"
        '
        'Ch_L11
        '
        Me.Ch_L11.Appearance.Font = New System.Drawing.Font("Tahoma", 30.0!, System.Drawing.FontStyle.Bold)
        Me.Ch_L11.Appearance.Options.UseFont = True
        Me.Ch_L11.AppearancePressed.BackColor = System.Drawing.Color.Lime
        Me.Ch_L11.AppearancePressed.Options.UseBackColor = True
        Me.Ch_L11.ButtonStyle = DevExpress.XtraEditors.Controls.BorderStyles.Flat
        Me.Ch_L11.GroupIndex = 10
        Me.Ch_L11.Location = New System.Drawing.Point(223, 6)
        Me.Ch_L11.Name = "Ch_L11"
        Me.Ch_L11.Size = New System.Drawing.Size(70, 68)
        Me.Ch_L11.TabIndex = 3
        Me.Ch_L11.TabStop = False
        Me.Ch_L11.Text = "11"
        '
        'LLPosicionPesaje
        '
        Me.LLPosicionPesaje.Appearance.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.LLPosicionPesaje.Appearance.Options.UseFont = True
        Me.LLPosicionPesaje.Location = New System.Drawing.Point(15, 6)
        Me.LLPosicionPesaje.Name = "LLPosicionPesaje"
        Me.LLPosicionPesaje.Size = New System.Drawing.Size(50, 19)
        Me.LLPosicionPesaje.TabIndex = 2
        Me.LLPosicionPesaje.Text = "LINEA"
        '
        'PanelRecetaEti
        '
        Me.PanelRecetaEti.Controls.Add(Me.Ch_E3)
        Me.PanelRecetaEti.Controls.Add(Me.LabelControl1)
        Me.PanelRecetaEti.Controls.Add(Me.Ch_E2)
        Me.PanelRecetaEti.Controls.Add(Me.Ch_E1)
        Me.PanelRecetaEti.Controls.Add(Me.Ch_E0)
        Me.PanelRecetaEti.Controls.Add(Me.Ch_R04)
        Me.PanelRecetaEti.Controls.Add(Me.Ch_R03)
        Me.PanelRecetaEti.Controls.Add(Me.Ch_R02)
        Me.PanelRecetaEti.Controls.Add(Me.Ch_R01)
        Me.PanelRecetaEti.Controls.Add(Me.LReceta)
        Me.PanelRecetaEti.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelRecetaEti.Location = New System.Drawing.Point(0, 136)
        Me.PanelRecetaEti.Name = "PanelRecetaEti"
        Me.PanelRecetaEti.Size = New System.Drawing.Size(883, 112)
        Me.PanelRecetaEti.TabIndex = 2
        '
        'Ch_E3
        '
        Me.Ch_E3.Appearance.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.Ch_E3.Appearance.Options.UseFont = True
        Me.Ch_E3.Appearance.Options.UseTextOptions = True
        Me.Ch_E3.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.Ch_E3.AppearancePressed.BackColor = System.Drawing.Color.Lime
        Me.Ch_E3.AppearancePressed.Options.UseBackColor = True
        Me.Ch_E3.ButtonStyle = DevExpress.XtraEditors.Controls.BorderStyles.Flat
        Me.Ch_E3.Location = New System.Drawing.Point(675, 69)
        Me.Ch_E3.Name = "Ch_E3"
        Me.Ch_E3.Size = New System.Drawing.Size(142, 34)
        Me.Ch_E3.TabIndex = 12
        Me.Ch_E3.Text = "3 - Ambos"
        '
        'LabelControl1
        '
        Me.LabelControl1.Appearance.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.LabelControl1.Appearance.Options.UseFont = True
        Me.LabelControl1.Location = New System.Drawing.Point(516, 6)
        Me.LabelControl1.Name = "LabelControl1"
        Me.LabelControl1.Size = New System.Drawing.Size(195, 19)
        Me.LabelControl1.TabIndex = 11
        Me.LabelControl1.Text = "PARADAS ETIQUETADO"
        '
        'Ch_E2
        '
        Me.Ch_E2.Appearance.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.Ch_E2.Appearance.Options.UseFont = True
        Me.Ch_E2.Appearance.Options.UseTextOptions = True
        Me.Ch_E2.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.Ch_E2.AppearancePressed.BackColor = System.Drawing.Color.Lime
        Me.Ch_E2.AppearancePressed.Options.UseBackColor = True
        Me.Ch_E2.ButtonStyle = DevExpress.XtraEditors.Controls.BorderStyles.Flat
        Me.Ch_E2.Location = New System.Drawing.Point(675, 29)
        Me.Ch_E2.Name = "Ch_E2"
        Me.Ch_E2.Size = New System.Drawing.Size(142, 34)
        Me.Ch_E2.TabIndex = 10
        Me.Ch_E2.Text = "2 - Lado corto"
        '
        'Ch_E1
        '
        Me.Ch_E1.Appearance.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.Ch_E1.Appearance.Options.UseFont = True
        Me.Ch_E1.Appearance.Options.UseTextOptions = True
        Me.Ch_E1.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.Ch_E1.AppearancePressed.BackColor = System.Drawing.Color.Lime
        Me.Ch_E1.AppearancePressed.Options.UseBackColor = True
        Me.Ch_E1.ButtonStyle = DevExpress.XtraEditors.Controls.BorderStyles.Flat
        Me.Ch_E1.Checked = True
        Me.Ch_E1.Location = New System.Drawing.Point(516, 69)
        Me.Ch_E1.Name = "Ch_E1"
        Me.Ch_E1.Size = New System.Drawing.Size(153, 34)
        Me.Ch_E1.TabIndex = 9
        Me.Ch_E1.Text = "1 - Lado largo"
        '
        'Ch_E0
        '
        Me.Ch_E0.Appearance.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.Ch_E0.Appearance.Options.UseFont = True
        Me.Ch_E0.Appearance.Options.UseTextOptions = True
        Me.Ch_E0.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.Ch_E0.AppearancePressed.BackColor = System.Drawing.Color.Lime
        Me.Ch_E0.AppearancePressed.Options.UseBackColor = True
        Me.Ch_E0.ButtonStyle = DevExpress.XtraEditors.Controls.BorderStyles.Flat
        Me.Ch_E0.Location = New System.Drawing.Point(516, 29)
        Me.Ch_E0.Name = "Ch_E0"
        Me.Ch_E0.Size = New System.Drawing.Size(153, 34)
        Me.Ch_E0.TabIndex = 8
        Me.Ch_E0.Text = "0 - No etiquetar"
        '
        'Ch_R04
        '
        Me.Ch_R04.Appearance.Font = New System.Drawing.Font("Tahoma", 30.0!, System.Drawing.FontStyle.Bold)
        Me.Ch_R04.Appearance.Options.UseFont = True
        Me.Ch_R04.AppearancePressed.BackColor = System.Drawing.Color.Lime
        Me.Ch_R04.AppearancePressed.Options.UseBackColor = True
        Me.Ch_R04.ButtonStyle = DevExpress.XtraEditors.Controls.BorderStyles.Flat
        Me.Ch_R04.Location = New System.Drawing.Point(318, 35)
        Me.Ch_R04.Name = "Ch_R04"
        Me.Ch_R04.Size = New System.Drawing.Size(83, 68)
        Me.Ch_R04.TabIndex = 6
        Me.Ch_R04.Text = "04"
        '
        'Ch_R03
        '
        Me.Ch_R03.Appearance.Font = New System.Drawing.Font("Tahoma", 30.0!, System.Drawing.FontStyle.Bold)
        Me.Ch_R03.Appearance.Options.UseFont = True
        Me.Ch_R03.AppearancePressed.BackColor = System.Drawing.Color.Lime
        Me.Ch_R03.AppearancePressed.Options.UseBackColor = True
        Me.Ch_R03.ButtonStyle = DevExpress.XtraEditors.Controls.BorderStyles.Flat
        Me.Ch_R03.Location = New System.Drawing.Point(220, 34)
        Me.Ch_R03.Name = "Ch_R03"
        Me.Ch_R03.Size = New System.Drawing.Size(83, 68)
        Me.Ch_R03.TabIndex = 5
        Me.Ch_R03.Text = "03"
        '
        'Ch_R02
        '
        Me.Ch_R02.Appearance.Font = New System.Drawing.Font("Tahoma", 30.0!, System.Drawing.FontStyle.Bold)
        Me.Ch_R02.Appearance.Options.UseFont = True
        Me.Ch_R02.AppearancePressed.BackColor = System.Drawing.Color.Lime
        Me.Ch_R02.AppearancePressed.Options.UseBackColor = True
        Me.Ch_R02.ButtonStyle = DevExpress.XtraEditors.Controls.BorderStyles.Flat
        Me.Ch_R02.Location = New System.Drawing.Point(123, 34)
        Me.Ch_R02.Name = "Ch_R02"
        Me.Ch_R02.Size = New System.Drawing.Size(83, 68)
        Me.Ch_R02.TabIndex = 4
        Me.Ch_R02.Text = "02"
        '
        'Ch_R01
        '
        Me.Ch_R01.Appearance.Font = New System.Drawing.Font("Tahoma", 30.0!, System.Drawing.FontStyle.Bold)
        Me.Ch_R01.Appearance.Options.UseFont = True
        Me.Ch_R01.AppearancePressed.BackColor = System.Drawing.Color.Lime
        Me.Ch_R01.AppearancePressed.Options.UseBackColor = True
        Me.Ch_R01.ButtonStyle = DevExpress.XtraEditors.Controls.BorderStyles.Flat
        Me.Ch_R01.Checked = True
        Me.Ch_R01.Location = New System.Drawing.Point(26, 34)
        Me.Ch_R01.Name = "Ch_R01"
        Me.Ch_R01.Size = New System.Drawing.Size(83, 68)
        Me.Ch_R01.TabIndex = 3
        Me.Ch_R01.Text = "01"
        '
        'LReceta
        '
        Me.LReceta.Appearance.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.LReceta.Appearance.Options.UseFont = True
        Me.LReceta.Location = New System.Drawing.Point(26, 6)
        Me.LReceta.Name = "LReceta"
        Me.LReceta.Size = New System.Drawing.Size(66, 19)
        Me.LReceta.TabIndex = 2
        Me.LReceta.Text = "RECETA"
        '
        'PanelControl3
        '
        Me.PanelControl3.Controls.Add(Me.B2palets)
        Me.PanelControl3.Controls.Add(Me.B1palets)
        Me.PanelControl3.Controls.Add(Me.B0palets)
        Me.PanelControl3.Controls.Add(Me.BMenosPalets)
        Me.PanelControl3.Controls.Add(Me.BMasPalets)
        Me.PanelControl3.Controls.Add(Me.CoNPalets)
        Me.PanelControl3.Controls.Add(Me.LabelControl10)
        Me.PanelControl3.Controls.Add(Me.B0)
        Me.PanelControl3.Controls.Add(Me.BLineaProduccion)
        Me.PanelControl3.Controls.Add(Me.CoLineaProduccion)
        Me.PanelControl3.Controls.Add(Me.LLineaProduccion)
        Me.PanelControl3.Controls.Add(Me.BCliente)
        Me.PanelControl3.Controls.Add(Me.CoCliente)
        Me.PanelControl3.Controls.Add(Me.LCliente)
        Me.PanelControl3.Controls.Add(Me.BMenosUnidades)
        Me.PanelControl3.Controls.Add(Me.BMasUnidades)
        Me.PanelControl3.Controls.Add(Me.CoNUnidades)
        Me.PanelControl3.Controls.Add(Me.LabelControl7)
        Me.PanelControl3.Controls.Add(Me.BArticulo)
        Me.PanelControl3.Controls.Add(Me.BPedido)
        Me.PanelControl3.Controls.Add(Me.BCentro)
        Me.PanelControl3.Controls.Add(Me.BFechaEntrega)
        Me.PanelControl3.Controls.Add(Me.B72)
        Me.PanelControl3.Controls.Add(Me.B48)
        Me.PanelControl3.Controls.Add(Me.CoArticulo)
        Me.PanelControl3.Controls.Add(Me.CoPedido)
        Me.PanelControl3.Controls.Add(Me.TFechaEntrega)
        Me.PanelControl3.Controls.Add(Me.LabelControl6)
        Me.PanelControl3.Controls.Add(Me.CoCentro)
        Me.PanelControl3.Controls.Add(Me.BMenosCajas)
        Me.PanelControl3.Controls.Add(Me.BMasCajas)
        Me.PanelControl3.Controls.Add(Me.CoNCajas)
        Me.PanelControl3.Controls.Add(Me.LabelControl5)
        Me.PanelControl3.Controls.Add(Me.LabelControl4)
        Me.PanelControl3.Controls.Add(Me.LabelControl3)
        Me.PanelControl3.Controls.Add(Me.LabelControl2)
        Me.PanelControl3.Controls.Add(Me.TDatosEnvio)
        Me.PanelControl3.Controls.Add(Me.BEnviar)
        Me.PanelControl3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelControl3.Location = New System.Drawing.Point(0, 248)
        Me.PanelControl3.Name = "PanelControl3"
        Me.PanelControl3.Size = New System.Drawing.Size(883, 434)
        Me.PanelControl3.TabIndex = 3
        '
        'B2palets
        '
        Me.B2palets.Appearance.Font = New System.Drawing.Font("Tahoma", 20.0!, System.Drawing.FontStyle.Bold)
        Me.B2palets.Appearance.Options.UseFont = True
        Me.B2palets.Enabled = False
        Me.B2palets.ImageOptions.Location = DevExpress.XtraEditors.ImageLocation.MiddleCenter
        Me.B2palets.Location = New System.Drawing.Point(514, 225)
        Me.B2palets.Name = "B2palets"
        Me.B2palets.Size = New System.Drawing.Size(56, 48)
        Me.B2palets.TabIndex = 65
        Me.B2palets.Text = "2"
        '
        'B1palets
        '
        Me.B1palets.Appearance.Font = New System.Drawing.Font("Tahoma", 20.0!, System.Drawing.FontStyle.Bold)
        Me.B1palets.Appearance.Options.UseFont = True
        Me.B1palets.Enabled = False
        Me.B1palets.ImageOptions.Location = DevExpress.XtraEditors.ImageLocation.MiddleCenter
        Me.B1palets.Location = New System.Drawing.Point(451, 225)
        Me.B1palets.Name = "B1palets"
        Me.B1palets.Size = New System.Drawing.Size(57, 48)
        Me.B1palets.TabIndex = 64
        Me.B1palets.Text = "1"
        '
        'B0palets
        '
        Me.B0palets.Appearance.Font = New System.Drawing.Font("Tahoma", 20.0!, System.Drawing.FontStyle.Bold)
        Me.B0palets.Appearance.Options.UseFont = True
        Me.B0palets.Enabled = False
        Me.B0palets.ImageOptions.Location = DevExpress.XtraEditors.ImageLocation.MiddleCenter
        Me.B0palets.Location = New System.Drawing.Point(389, 225)
        Me.B0palets.Name = "B0palets"
        Me.B0palets.Size = New System.Drawing.Size(57, 48)
        Me.B0palets.TabIndex = 63
        Me.B0palets.Text = "0"
        '
        'BMenosPalets
        '
        Me.BMenosPalets.Appearance.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Bold)
        Me.BMenosPalets.Appearance.Options.UseFont = True
        Me.BMenosPalets.Enabled = False
        Me.BMenosPalets.ImageOptions.Image = CType(resources.GetObject("BMenosPalets.ImageOptions.Image"), System.Drawing.Image)
        Me.BMenosPalets.ImageOptions.Location = DevExpress.XtraEditors.ImageLocation.MiddleCenter
        Me.BMenosPalets.Location = New System.Drawing.Point(327, 225)
        Me.BMenosPalets.Name = "BMenosPalets"
        Me.BMenosPalets.Size = New System.Drawing.Size(57, 48)
        Me.BMenosPalets.TabIndex = 62
        '
        'BMasPalets
        '
        Me.BMasPalets.Appearance.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Bold)
        Me.BMasPalets.Appearance.Options.UseFont = True
        Me.BMasPalets.Enabled = False
        Me.BMasPalets.ImageOptions.Image = CType(resources.GetObject("BMasPalets.ImageOptions.Image"), System.Drawing.Image)
        Me.BMasPalets.ImageOptions.Location = DevExpress.XtraEditors.ImageLocation.MiddleCenter
        Me.BMasPalets.Location = New System.Drawing.Point(265, 225)
        Me.BMasPalets.Name = "BMasPalets"
        Me.BMasPalets.Size = New System.Drawing.Size(57, 48)
        Me.BMasPalets.TabIndex = 61
        '
        'CoNPalets
        '
        Me.CoNPalets.EditValue = "1"
        Me.CoNPalets.Enabled = False
        Me.CoNPalets.Location = New System.Drawing.Point(167, 230)
        Me.CoNPalets.Name = "CoNPalets"
        Me.CoNPalets.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 20.0!)
        Me.CoNPalets.Properties.Appearance.Options.UseFont = True
        Me.CoNPalets.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.CoNPalets.Size = New System.Drawing.Size(92, 40)
        Me.CoNPalets.TabIndex = 60
        '
        'LabelControl10
        '
        Me.LabelControl10.Appearance.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.LabelControl10.Appearance.Options.UseFont = True
        Me.LabelControl10.Location = New System.Drawing.Point(52, 241)
        Me.LabelControl10.Name = "LabelControl10"
        Me.LabelControl10.Size = New System.Drawing.Size(95, 19)
        Me.LabelControl10.TabIndex = 59
        Me.LabelControl10.Text = "Nº PALETS:"
        '
        'B0
        '
        Me.B0.Appearance.Font = New System.Drawing.Font("Tahoma", 20.0!, System.Drawing.FontStyle.Bold)
        Me.B0.Appearance.Options.UseFont = True
        Me.B0.Enabled = False
        Me.B0.ImageOptions.Location = DevExpress.XtraEditors.ImageLocation.MiddleCenter
        Me.B0.Location = New System.Drawing.Point(513, 276)
        Me.B0.Name = "B0"
        Me.B0.Size = New System.Drawing.Size(57, 48)
        Me.B0.TabIndex = 48
        Me.B0.Text = "0"
        Me.B0.Visible = False
        '
        'BLineaProduccion
        '
        Me.BLineaProduccion.Appearance.Font = New System.Drawing.Font("Tahoma", 20.0!, System.Drawing.FontStyle.Bold)
        Me.BLineaProduccion.Appearance.Options.UseFont = True
        Me.BLineaProduccion.ImageOptions.Location = DevExpress.XtraEditors.ImageLocation.MiddleCenter
        Me.BLineaProduccion.Location = New System.Drawing.Point(717, 328)
        Me.BLineaProduccion.Name = "BLineaProduccion"
        Me.BLineaProduccion.Size = New System.Drawing.Size(73, 40)
        Me.BLineaProduccion.TabIndex = 35
        Me.BLineaProduccion.Text = "..."
        '
        'CoLineaProduccion
        '
        Me.CoLineaProduccion.Enabled = False
        Me.CoLineaProduccion.Location = New System.Drawing.Point(213, 330)
        Me.CoLineaProduccion.Name = "CoLineaProduccion"
        Me.CoLineaProduccion.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 20.0!)
        Me.CoLineaProduccion.Properties.Appearance.Options.UseFont = True
        Me.CoLineaProduccion.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.CoLineaProduccion.Size = New System.Drawing.Size(498, 40)
        Me.CoLineaProduccion.TabIndex = 34
        '
        'LLineaProduccion
        '
        Me.LLineaProduccion.Appearance.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.LLineaProduccion.Appearance.Options.UseFont = True
        Me.LLineaProduccion.Location = New System.Drawing.Point(52, 341)
        Me.LLineaProduccion.Name = "LLineaProduccion"
        Me.LLineaProduccion.Size = New System.Drawing.Size(143, 19)
        Me.LLineaProduccion.TabIndex = 33
        Me.LLineaProduccion.Text = "LINEA producción"
        '
        'BCliente
        '
        Me.BCliente.Appearance.Font = New System.Drawing.Font("Tahoma", 20.0!, System.Drawing.FontStyle.Bold)
        Me.BCliente.Appearance.Options.UseFont = True
        Me.BCliente.Enabled = False
        Me.BCliente.ImageOptions.Location = DevExpress.XtraEditors.ImageLocation.MiddleCenter
        Me.BCliente.Location = New System.Drawing.Point(717, 51)
        Me.BCliente.Name = "BCliente"
        Me.BCliente.Size = New System.Drawing.Size(73, 40)
        Me.BCliente.TabIndex = 32
        Me.BCliente.Text = "..."
        '
        'CoCliente
        '
        Me.CoCliente.Enabled = False
        Me.CoCliente.Location = New System.Drawing.Point(213, 51)
        Me.CoCliente.Name = "CoCliente"
        Me.CoCliente.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 20.0!)
        Me.CoCliente.Properties.Appearance.Options.UseFont = True
        Me.CoCliente.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.CoCliente.Size = New System.Drawing.Size(498, 40)
        Me.CoCliente.TabIndex = 31
        '
        'LCliente
        '
        Me.LCliente.Appearance.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.LCliente.Appearance.Options.UseFont = True
        Me.LCliente.Location = New System.Drawing.Point(52, 64)
        Me.LCliente.Name = "LCliente"
        Me.LCliente.Size = New System.Drawing.Size(76, 19)
        Me.LCliente.TabIndex = 30
        Me.LCliente.Text = "CLIENTE:"
        '
        'BMenosUnidades
        '
        Me.BMenosUnidades.Appearance.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Bold)
        Me.BMenosUnidades.Appearance.Options.UseFont = True
        Me.BMenosUnidades.ImageOptions.Image = CType(resources.GetObject("BMenosUnidades.ImageOptions.Image"), System.Drawing.Image)
        Me.BMenosUnidades.ImageOptions.Location = DevExpress.XtraEditors.ImageLocation.MiddleCenter
        Me.BMenosUnidades.Location = New System.Drawing.Point(815, 276)
        Me.BMenosUnidades.Name = "BMenosUnidades"
        Me.BMenosUnidades.Size = New System.Drawing.Size(57, 48)
        Me.BMenosUnidades.TabIndex = 29
        '
        'BMasUnidades
        '
        Me.BMasUnidades.Appearance.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Bold)
        Me.BMasUnidades.Appearance.Options.UseFont = True
        Me.BMasUnidades.ImageOptions.Image = CType(resources.GetObject("BMasUnidades.ImageOptions.Image"), System.Drawing.Image)
        Me.BMasUnidades.ImageOptions.Location = DevExpress.XtraEditors.ImageLocation.MiddleCenter
        Me.BMasUnidades.Location = New System.Drawing.Point(753, 276)
        Me.BMasUnidades.Name = "BMasUnidades"
        Me.BMasUnidades.Size = New System.Drawing.Size(57, 48)
        Me.BMasUnidades.TabIndex = 28
        '
        'CoNUnidades
        '
        Me.CoNUnidades.Location = New System.Drawing.Point(641, 281)
        Me.CoNUnidades.Name = "CoNUnidades"
        Me.CoNUnidades.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 20.0!)
        Me.CoNUnidades.Properties.Appearance.Options.UseFont = True
        Me.CoNUnidades.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.CoNUnidades.Size = New System.Drawing.Size(106, 40)
        Me.CoNUnidades.TabIndex = 27
        '
        'LabelControl7
        '
        Me.LabelControl7.Appearance.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.LabelControl7.Appearance.Options.UseFont = True
        Me.LabelControl7.Location = New System.Drawing.Point(603, 290)
        Me.LabelControl7.Name = "LabelControl7"
        Me.LabelControl7.Size = New System.Drawing.Size(32, 19)
        Me.LabelControl7.TabIndex = 26
        Me.LabelControl7.Text = "UDs"
        '
        'BArticulo
        '
        Me.BArticulo.Appearance.Font = New System.Drawing.Font("Tahoma", 20.0!, System.Drawing.FontStyle.Bold)
        Me.BArticulo.Appearance.Options.UseFont = True
        Me.BArticulo.Enabled = False
        Me.BArticulo.ImageOptions.Location = DevExpress.XtraEditors.ImageLocation.MiddleCenter
        Me.BArticulo.Location = New System.Drawing.Point(716, 184)
        Me.BArticulo.Name = "BArticulo"
        Me.BArticulo.Size = New System.Drawing.Size(73, 40)
        Me.BArticulo.TabIndex = 21
        Me.BArticulo.Text = "..."
        '
        'BPedido
        '
        Me.BPedido.Appearance.Font = New System.Drawing.Font("Tahoma", 20.0!, System.Drawing.FontStyle.Bold)
        Me.BPedido.Appearance.Options.UseFont = True
        Me.BPedido.Enabled = False
        Me.BPedido.ImageOptions.Location = DevExpress.XtraEditors.ImageLocation.MiddleCenter
        Me.BPedido.Location = New System.Drawing.Point(716, 139)
        Me.BPedido.Name = "BPedido"
        Me.BPedido.Size = New System.Drawing.Size(73, 40)
        Me.BPedido.TabIndex = 20
        Me.BPedido.Text = "..."
        '
        'BCentro
        '
        Me.BCentro.Appearance.Font = New System.Drawing.Font("Tahoma", 20.0!, System.Drawing.FontStyle.Bold)
        Me.BCentro.Appearance.Options.UseFont = True
        Me.BCentro.Enabled = False
        Me.BCentro.ImageOptions.Location = DevExpress.XtraEditors.ImageLocation.MiddleCenter
        Me.BCentro.Location = New System.Drawing.Point(716, 95)
        Me.BCentro.Name = "BCentro"
        Me.BCentro.Size = New System.Drawing.Size(73, 40)
        Me.BCentro.TabIndex = 19
        Me.BCentro.Text = "..."
        '
        'BFechaEntrega
        '
        Me.BFechaEntrega.Appearance.Font = New System.Drawing.Font("Tahoma", 20.0!, System.Drawing.FontStyle.Bold)
        Me.BFechaEntrega.Appearance.Options.UseFont = True
        Me.BFechaEntrega.Enabled = False
        Me.BFechaEntrega.ImageOptions.Location = DevExpress.XtraEditors.ImageLocation.MiddleCenter
        Me.BFechaEntrega.Location = New System.Drawing.Point(429, 7)
        Me.BFechaEntrega.Name = "BFechaEntrega"
        Me.BFechaEntrega.Size = New System.Drawing.Size(77, 40)
        Me.BFechaEntrega.TabIndex = 18
        Me.BFechaEntrega.Text = "..."
        '
        'B72
        '
        Me.B72.Appearance.Font = New System.Drawing.Font("Tahoma", 20.0!, System.Drawing.FontStyle.Bold)
        Me.B72.Appearance.Options.UseFont = True
        Me.B72.Enabled = False
        Me.B72.ImageOptions.Location = DevExpress.XtraEditors.ImageLocation.MiddleCenter
        Me.B72.Location = New System.Drawing.Point(451, 276)
        Me.B72.Name = "B72"
        Me.B72.Size = New System.Drawing.Size(57, 48)
        Me.B72.TabIndex = 17
        Me.B72.Text = "72"
        '
        'B48
        '
        Me.B48.Appearance.Font = New System.Drawing.Font("Tahoma", 20.0!, System.Drawing.FontStyle.Bold)
        Me.B48.Appearance.Options.UseFont = True
        Me.B48.Enabled = False
        Me.B48.ImageOptions.Location = DevExpress.XtraEditors.ImageLocation.MiddleCenter
        Me.B48.Location = New System.Drawing.Point(389, 276)
        Me.B48.Name = "B48"
        Me.B48.Size = New System.Drawing.Size(57, 48)
        Me.B48.TabIndex = 16
        Me.B48.Text = "48"
        '
        'CoArticulo
        '
        Me.CoArticulo.Enabled = False
        Me.CoArticulo.Location = New System.Drawing.Point(212, 184)
        Me.CoArticulo.Name = "CoArticulo"
        Me.CoArticulo.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 20.0!)
        Me.CoArticulo.Properties.Appearance.Options.UseFont = True
        Me.CoArticulo.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.CoArticulo.Size = New System.Drawing.Size(498, 40)
        Me.CoArticulo.TabIndex = 15
        '
        'CoPedido
        '
        Me.CoPedido.Enabled = False
        Me.CoPedido.Location = New System.Drawing.Point(212, 139)
        Me.CoPedido.Name = "CoPedido"
        Me.CoPedido.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 20.0!)
        Me.CoPedido.Properties.Appearance.Options.UseFont = True
        Me.CoPedido.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.CoPedido.Size = New System.Drawing.Size(498, 40)
        Me.CoPedido.TabIndex = 14
        '
        'TFechaEntrega
        '
        Me.TFechaEntrega.Location = New System.Drawing.Point(212, 7)
        Me.TFechaEntrega.Name = "TFechaEntrega"
        Me.TFechaEntrega.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 20.0!)
        Me.TFechaEntrega.Properties.Appearance.Options.UseFont = True
        Me.TFechaEntrega.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.TFechaEntrega.Size = New System.Drawing.Size(211, 40)
        Me.TFechaEntrega.TabIndex = 13
        '
        'LabelControl6
        '
        Me.LabelControl6.Appearance.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.LabelControl6.Appearance.Options.UseFont = True
        Me.LabelControl6.Location = New System.Drawing.Point(52, 150)
        Me.LabelControl6.Name = "LabelControl6"
        Me.LabelControl6.Size = New System.Drawing.Size(70, 19)
        Me.LabelControl6.TabIndex = 11
        Me.LabelControl6.Text = "PEDIDO:"
        '
        'CoCentro
        '
        Me.CoCentro.Enabled = False
        Me.CoCentro.Location = New System.Drawing.Point(212, 95)
        Me.CoCentro.Name = "CoCentro"
        Me.CoCentro.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 20.0!)
        Me.CoCentro.Properties.Appearance.Options.UseFont = True
        Me.CoCentro.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.CoCentro.Size = New System.Drawing.Size(498, 40)
        Me.CoCentro.TabIndex = 10
        '
        'BMenosCajas
        '
        Me.BMenosCajas.Appearance.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Bold)
        Me.BMenosCajas.Appearance.Options.UseFont = True
        Me.BMenosCajas.Enabled = False
        Me.BMenosCajas.ImageOptions.Image = CType(resources.GetObject("BMenosCajas.ImageOptions.Image"), System.Drawing.Image)
        Me.BMenosCajas.ImageOptions.Location = DevExpress.XtraEditors.ImageLocation.MiddleCenter
        Me.BMenosCajas.Location = New System.Drawing.Point(327, 276)
        Me.BMenosCajas.Name = "BMenosCajas"
        Me.BMenosCajas.Size = New System.Drawing.Size(57, 48)
        Me.BMenosCajas.TabIndex = 9
        '
        'BMasCajas
        '
        Me.BMasCajas.Appearance.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Bold)
        Me.BMasCajas.Appearance.Options.UseFont = True
        Me.BMasCajas.Enabled = False
        Me.BMasCajas.ImageOptions.Image = CType(resources.GetObject("BMasCajas.ImageOptions.Image"), System.Drawing.Image)
        Me.BMasCajas.ImageOptions.Location = DevExpress.XtraEditors.ImageLocation.MiddleCenter
        Me.BMasCajas.Location = New System.Drawing.Point(265, 276)
        Me.BMasCajas.Name = "BMasCajas"
        Me.BMasCajas.Size = New System.Drawing.Size(57, 48)
        Me.BMasCajas.TabIndex = 8
        '
        'CoNCajas
        '
        Me.CoNCajas.Enabled = False
        Me.CoNCajas.Location = New System.Drawing.Point(167, 281)
        Me.CoNCajas.Name = "CoNCajas"
        Me.CoNCajas.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 20.0!)
        Me.CoNCajas.Properties.Appearance.Options.UseFont = True
        Me.CoNCajas.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.CoNCajas.Size = New System.Drawing.Size(92, 40)
        Me.CoNCajas.TabIndex = 7
        '
        'LabelControl5
        '
        Me.LabelControl5.Appearance.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.LabelControl5.Appearance.Options.UseFont = True
        Me.LabelControl5.Location = New System.Drawing.Point(52, 290)
        Me.LabelControl5.Name = "LabelControl5"
        Me.LabelControl5.Size = New System.Drawing.Size(85, 19)
        Me.LabelControl5.TabIndex = 6
        Me.LabelControl5.Text = "Nº CAJAS:"
        '
        'LabelControl4
        '
        Me.LabelControl4.Appearance.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.LabelControl4.Appearance.Options.UseFont = True
        Me.LabelControl4.Location = New System.Drawing.Point(52, 195)
        Me.LabelControl4.Name = "LabelControl4"
        Me.LabelControl4.Size = New System.Drawing.Size(92, 19)
        Me.LabelControl4.TabIndex = 5
        Me.LabelControl4.Text = "ARTICULO:"
        '
        'LabelControl3
        '
        Me.LabelControl3.Appearance.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.LabelControl3.Appearance.Options.UseFont = True
        Me.LabelControl3.Location = New System.Drawing.Point(52, 106)
        Me.LabelControl3.Name = "LabelControl3"
        Me.LabelControl3.Size = New System.Drawing.Size(120, 19)
        Me.LabelControl3.TabIndex = 4
        Me.LabelControl3.Text = "PLATAFORMA:"
        '
        'LabelControl2
        '
        Me.LabelControl2.Appearance.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.LabelControl2.Appearance.Options.UseFont = True
        Me.LabelControl2.Location = New System.Drawing.Point(52, 19)
        Me.LabelControl2.Name = "LabelControl2"
        Me.LabelControl2.Size = New System.Drawing.Size(144, 19)
        Me.LabelControl2.TabIndex = 3
        Me.LabelControl2.Text = "FECHA ENTREGA:"
        '
        'TDatosEnvio
        '
        Me.TDatosEnvio.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TDatosEnvio.Location = New System.Drawing.Point(63, 373)
        Me.TDatosEnvio.Name = "TDatosEnvio"
        Me.TDatosEnvio.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 30.0!)
        Me.TDatosEnvio.Properties.Appearance.Options.UseFont = True
        Me.TDatosEnvio.Size = New System.Drawing.Size(497, 54)
        Me.TDatosEnvio.TabIndex = 2
        '
        'BEnviar
        '
        Me.BEnviar.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BEnviar.Appearance.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Bold)
        Me.BEnviar.Appearance.Options.UseFont = True
        Me.BEnviar.ImageOptions.Image = CType(resources.GetObject("BEnviar.ImageOptions.Image"), System.Drawing.Image)
        Me.BEnviar.Location = New System.Drawing.Point(576, 376)
        Me.BEnviar.Name = "BEnviar"
        Me.BEnviar.Size = New System.Drawing.Size(270, 48)
        Me.BEnviar.TabIndex = 1
        Me.BEnviar.Text = "(F3)  ENFARDAR"
        '
        'FEnfardadoManual
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(883, 682)
        Me.Controls.Add(Me.PanelControl3)
        Me.Controls.Add(Me.PanelRecetaEti)
        Me.Controls.Add(Me.PanelLinea)
        Me.Controls.Add(Me.PanelTop)
        Me.KeyPreview = True
        Me.MinimizeBox = False
        Me.Name = "FEnfardadoManual"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Enfardado de palés sin etiqueta de identificación"
        CType(Me.PanelTop, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelTop.ResumeLayout(False)
        CType(Me.PanelLinea, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelLinea.ResumeLayout(False)
        Me.PanelLinea.PerformLayout()
        CType(Me.PanelRecetaEti, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelRecetaEti.ResumeLayout(False)
        Me.PanelRecetaEti.PerformLayout()
        CType(Me.PanelControl3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelControl3.ResumeLayout(False)
        Me.PanelControl3.PerformLayout()
        CType(Me.CoNPalets.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CoLineaProduccion.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CoCliente.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CoNUnidades.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CoArticulo.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CoPedido.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TFechaEntrega.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CoCentro.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CoNCajas.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TDatosEnvio.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PanelTop As DevExpress.XtraEditors.PanelControl
    Friend WithEvents BCerrar As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents PanelLinea As DevExpress.XtraEditors.PanelControl
    Friend WithEvents LLPosicionPesaje As DevExpress.XtraEditors.LabelControl
    Friend WithEvents Ch_L18 As DevExpress.XtraEditors.CheckButton
    Friend WithEvents Ch_L17 As DevExpress.XtraEditors.CheckButton
    Friend WithEvents Ch_L16 As DevExpress.XtraEditors.CheckButton
    Friend WithEvents Ch_L15 As DevExpress.XtraEditors.CheckButton
    Friend WithEvents Ch_L14 As DevExpress.XtraEditors.CheckButton
    Friend WithEvents Ch_L13 As DevExpress.XtraEditors.CheckButton
    Friend WithEvents Ch_L12 As DevExpress.XtraEditors.CheckButton
    Friend WithEvents Ch_L11 As DevExpress.XtraEditors.CheckButton
    Friend WithEvents PanelRecetaEti As DevExpress.XtraEditors.PanelControl
    Friend WithEvents LabelControl1 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents Ch_E2 As DevExpress.XtraEditors.CheckButton
    Friend WithEvents Ch_E1 As DevExpress.XtraEditors.CheckButton
    Friend WithEvents Ch_E0 As DevExpress.XtraEditors.CheckButton
    Friend WithEvents Ch_R04 As DevExpress.XtraEditors.CheckButton
    Friend WithEvents Ch_R03 As DevExpress.XtraEditors.CheckButton
    Friend WithEvents Ch_R02 As DevExpress.XtraEditors.CheckButton
    Friend WithEvents Ch_R01 As DevExpress.XtraEditors.CheckButton
    Friend WithEvents LReceta As DevExpress.XtraEditors.LabelControl
    Friend WithEvents PanelControl3 As DevExpress.XtraEditors.PanelControl
    Friend WithEvents LabelControl4 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl3 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl2 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents TDatosEnvio As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelControl5 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents BMenosCajas As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents BMasCajas As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents CoNCajas As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents BEnviar As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents CoArticulo As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents CoPedido As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents TFechaEntrega As DevExpress.XtraEditors.ButtonEdit
    Friend WithEvents LabelControl6 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents CoCentro As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents B72 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents B48 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents BFechaEntrega As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents BArticulo As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents BPedido As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents BCentro As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents Ch_E3 As DevExpress.XtraEditors.CheckButton
    Friend WithEvents BMenosUnidades As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents BMasUnidades As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents CoNUnidades As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents LabelControl7 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents BCliente As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents CoCliente As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents LCliente As DevExpress.XtraEditors.LabelControl
    Friend WithEvents BLineaProduccion As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents CoLineaProduccion As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents LLineaProduccion As DevExpress.XtraEditors.LabelControl
    Friend WithEvents Ch_L05 As DevExpress.XtraEditors.CheckButton
    Friend WithEvents Ch_L06 As DevExpress.XtraEditors.CheckButton
    Friend WithEvents LInfoComEti As Label
    Friend WithEvents B0 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents B2palets As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents B1palets As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents B0palets As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents BMenosPalets As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents BMasPalets As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents CoNPalets As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents LabelControl10 As DevExpress.XtraEditors.LabelControl
End Class

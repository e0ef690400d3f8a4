Partial Class FrmPaletizadoAutomatico
    Inherits DevExpress.XtraEditors.XtraForm

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmPaletizadoAutomatico))
        Me.PanelTop = New DevExpress.XtraEditors.PanelControl()
        Me.ChLinea7 = New DevExpress.XtraEditors.CheckButton()
        Me.TFecha = New DevExpress.XtraEditors.TextEdit()
        Me.LFecha = New DevExpress.XtraEditors.LabelControl()
        Me.LOP = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl16 = New DevExpress.XtraEditors.LabelControl()
        Me.BTodas = New DevExpress.XtraEditors.SimpleButton()
        Me.ChLinea6 = New DevExpress.XtraEditors.CheckButton()
        Me.ChLinea5 = New DevExpress.XtraEditors.CheckButton()
        Me.ChLinea4 = New DevExpress.XtraEditors.CheckButton()
        Me.ChLinea3 = New DevExpress.XtraEditors.CheckButton()
        Me.ChLinea2 = New DevExpress.XtraEditors.CheckButton()
        Me.ChLinea1 = New DevExpress.XtraEditors.CheckButton()
        Me.LInfoComEti = New System.Windows.Forms.Label()
        Me.BRefrescar = New DevExpress.XtraEditors.SimpleButton()
        Me.LabelControl15 = New DevExpress.XtraEditors.LabelControl()
        Me.BParte = New DevExpress.XtraEditors.SimpleButton()
        Me.BInfo = New DevExpress.XtraEditors.SimpleButton()
        Me.BCerrar = New DevExpress.XtraEditors.SimpleButton()
        Me.PanelControl1 = New DevExpress.XtraEditors.PanelControl()
        Me.LVersion = New DevExpress.XtraEditors.LabelControl()
        Me.LPerfil = New DevExpress.XtraEditors.LabelControl()
        Me.LUsuario = New DevExpress.XtraEditors.LabelControl()
        Me.LPuesto = New DevExpress.XtraEditors.LabelControl()
        Me.LDelegacion = New DevExpress.XtraEditors.LabelControl()
        Me.LEmpresa = New DevExpress.XtraEditors.LabelControl()
        Me.XtraTabC = New DevExpress.XtraTab.XtraTabControl()
        Me.XtraTabPageEncajado = New DevExpress.XtraTab.XtraTabPage()
        Me.PanelEncajado = New DevExpress.XtraEditors.PanelControl()
        Me.PanelOt = New DevExpress.XtraEditors.PanelControl()
        Me.PanelControl4 = New DevExpress.XtraEditors.PanelControl()
        Me.GridPalets = New DevExpress.XtraGrid.GridControl()
        Me.GridView2 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.PanelControl3 = New DevExpress.XtraEditors.PanelControl()
        Me.BCambiarLinea = New DevExpress.XtraEditors.SimpleButton()
        Me.ChFinalizados = New DevExpress.XtraEditors.CheckButton()
        Me.ChIniciados = New DevExpress.XtraEditors.CheckButton()
        Me.ChPendientes = New DevExpress.XtraEditors.CheckButton()
        Me.ChVerPlataforma = New DevExpress.XtraEditors.CheckEdit()
        Me.ChAgrupado = New DevExpress.XtraEditors.CheckEdit()
        Me.ChSoloOtActual = New DevExpress.XtraEditors.CheckEdit()
        Me.BClonarPalet = New DevExpress.XtraEditors.SimpleButton()
        Me.BMarcarPalet = New DevExpress.XtraEditors.SimpleButton()
        Me.BBorrarPalet = New DevExpress.XtraEditors.SimpleButton()
        Me.BEditarPalet = New DevExpress.XtraEditors.SimpleButton()
        Me.BIniciarLecturas = New DevExpress.XtraEditors.SimpleButton()
        Me.BSimularPLC = New DevExpress.XtraEditors.SimpleButton()
        Me.BGenerarPalets = New DevExpress.XtraEditors.SimpleButton()
        Me.LabelControl1 = New DevExpress.XtraEditors.LabelControl()
        Me.PanelOtTop = New DevExpress.XtraEditors.PanelControl()
        Me.BFinalizarOt = New DevExpress.XtraEditors.SimpleButton()
        Me.LModo = New DevExpress.XtraEditors.LabelControl()
        Me.CoModoGeneracionPalets = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.CoOT = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.LLOT = New DevExpress.XtraEditors.LabelControl()
        Me.LCodArticulo = New DevExpress.XtraEditors.LabelControl()
        Me.LNombreArticulo = New DevExpress.XtraEditors.LabelControl()
        Me.PanelLote = New DevExpress.XtraEditors.PanelControl()
        Me.Bkg = New DevExpress.XtraEditors.SimpleButton()
        Me.LkgPT = New DevExpress.XtraEditors.LabelControl()
        Me.LkgMP = New DevExpress.XtraEditors.LabelControl()
        Me.LIdLote = New DevExpress.XtraEditors.LabelControl()
        Me.LPLU = New DevExpress.XtraEditors.LabelControl()
        Me.LPvpEncolado = New DevExpress.XtraEditors.LabelControl()
        Me.LEncoladoStr = New DevExpress.XtraEditors.LabelControl()
        Me.ChConfirmarLoteAlGrabar = New DevExpress.XtraEditors.CheckEdit()
        Me.LNombreAplicador = New DevExpress.XtraEditors.LabelControl()
        Me.LEtiquetadora = New DevExpress.XtraEditors.LabelControl()
        Me.LLEtiquetadora = New DevExpress.XtraEditors.LabelControl()
        Me.BBuscarLote = New DevExpress.XtraEditors.SimpleButton()
        Me.TFechaEnvase = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl2 = New DevExpress.XtraEditors.LabelControl()
        Me.TLote = New DevExpress.XtraEditors.TextEdit()
        Me.LLote = New DevExpress.XtraEditors.LabelControl()
        Me.LLEncoladoStr = New DevExpress.XtraEditors.LabelControl()
        Me.XtraTabPageOT = New DevExpress.XtraTab.XtraTabPage()
        Me.SplitC = New DevExpress.XtraEditors.SplitContainerControl()
        Me.GridOts = New DevExpress.XtraGrid.GridControl()
        Me.GridView9 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.PanelTopOrdenes = New DevExpress.XtraEditors.PanelControl()
        Me.BVerDetalle = New DevExpress.XtraEditors.SimpleButton()
        Me.BVolver = New DevExpress.XtraEditors.SimpleButton()
        Me.BSplitHorizontal = New DevExpress.XtraEditors.SimpleButton()
        Me.GridDetalle = New DevExpress.XtraGrid.GridControl()
        Me.GridView1 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.PanelControl2 = New DevExpress.XtraEditors.PanelControl()
        Me.LRepetirEtiquetas = New DevExpress.XtraEditors.LabelControl()
        Me.BRepetirEtiqueta = New DevExpress.XtraEditors.SimpleButton()
        Me.XtraTabPageGrafico = New DevExpress.XtraTab.XtraTabPage()
        Me.SplitCGrafico = New DevExpress.XtraEditors.SplitContainerControl()
        Me.Pict1 = New System.Windows.Forms.PictureBox()
        Me.XtraTabPageLogPLC = New DevExpress.XtraTab.XtraTabPage()
        Me.LLog = New DevExpress.XtraEditors.ListBoxControl()
        Me.XtraTabPageSetup = New DevExpress.XtraTab.XtraTabPage()
        Me.BLeerPalets = New DevExpress.XtraEditors.SimpleButton()
        Me.GrParametros = New DevExpress.XtraEditors.GroupControl()
        Me.LabelControl27 = New DevExpress.XtraEditors.LabelControl()
        Me.TTiposTerceroManuales = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl28 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl25 = New DevExpress.XtraEditors.LabelControl()
        Me.TLineasEncajadoIdCaja = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl26 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl23 = New DevExpress.XtraEditors.LabelControl()
        Me.TLineaProduccion_2 = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl24 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl21 = New DevExpress.XtraEditors.LabelControl()
        Me.TPaletAutIniEncajado = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl22 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl19 = New DevExpress.XtraEditors.LabelControl()
        Me.TPlcCajasPuntoID_2 = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl20 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl17 = New DevExpress.XtraEditors.LabelControl()
        Me.TMinimoNumTorresPalet = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl18 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl13 = New DevExpress.XtraEditors.LabelControl()
        Me.TSincroFinPaletAut = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl14 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl8 = New DevExpress.XtraEditors.LabelControl()
        Me.TSincroIncrPaletAut = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl12 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl6 = New DevExpress.XtraEditors.LabelControl()
        Me.TSincroIniPaletAut = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl7 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl4 = New DevExpress.XtraEditors.LabelControl()
        Me.TMinimoNumCajasPalet = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl3 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl10 = New DevExpress.XtraEditors.LabelControl()
        Me.TLineaProduccion = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl11 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl9 = New DevExpress.XtraEditors.LabelControl()
        Me.TPlcCajasPuntoID = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl5 = New DevExpress.XtraEditors.LabelControl()
        CType(Me.PanelTop, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelTop.SuspendLayout()
        CType(Me.TFecha.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PanelControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelControl1.SuspendLayout()
        CType(Me.XtraTabC, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.XtraTabC.SuspendLayout()
        Me.XtraTabPageEncajado.SuspendLayout()
        CType(Me.PanelEncajado, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelEncajado.SuspendLayout()
        CType(Me.PanelOt, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelOt.SuspendLayout()
        CType(Me.PanelControl4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelControl4.SuspendLayout()
        CType(Me.GridPalets, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PanelControl3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelControl3.SuspendLayout()
        CType(Me.ChVerPlataforma.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ChAgrupado.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ChSoloOtActual.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PanelOtTop, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelOtTop.SuspendLayout()
        CType(Me.CoModoGeneracionPalets.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CoOT.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PanelLote, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelLote.SuspendLayout()
        CType(Me.ChConfirmarLoteAlGrabar.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TFechaEnvase.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TLote.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.XtraTabPageOT.SuspendLayout()
        CType(Me.SplitC, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SplitC.Panel1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitC.Panel1.SuspendLayout()
        CType(Me.SplitC.Panel2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitC.Panel2.SuspendLayout()
        Me.SplitC.SuspendLayout()
        CType(Me.GridOts, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PanelTopOrdenes, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelTopOrdenes.SuspendLayout()
        CType(Me.GridDetalle, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PanelControl2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelControl2.SuspendLayout()
        Me.XtraTabPageGrafico.SuspendLayout()
        CType(Me.SplitCGrafico, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SplitCGrafico.Panel1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitCGrafico.Panel1.SuspendLayout()
        CType(Me.SplitCGrafico.Panel2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitCGrafico.SuspendLayout()
        CType(Me.Pict1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.XtraTabPageLogPLC.SuspendLayout()
        CType(Me.LLog, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.XtraTabPageSetup.SuspendLayout()
        CType(Me.GrParametros, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GrParametros.SuspendLayout()
        CType(Me.TTiposTerceroManuales.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TLineasEncajadoIdCaja.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TLineaProduccion_2.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TPaletAutIniEncajado.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TPlcCajasPuntoID_2.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TMinimoNumTorresPalet.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TSincroFinPaletAut.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TSincroIncrPaletAut.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TSincroIniPaletAut.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TMinimoNumCajasPalet.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TLineaProduccion.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TPlcCajasPuntoID.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PanelTop
        '
        Me.PanelTop.Controls.Add(Me.ChLinea7)
        Me.PanelTop.Controls.Add(Me.TFecha)
        Me.PanelTop.Controls.Add(Me.LFecha)
        Me.PanelTop.Controls.Add(Me.LOP)
        Me.PanelTop.Controls.Add(Me.LabelControl16)
        Me.PanelTop.Controls.Add(Me.BTodas)
        Me.PanelTop.Controls.Add(Me.ChLinea6)
        Me.PanelTop.Controls.Add(Me.ChLinea5)
        Me.PanelTop.Controls.Add(Me.ChLinea4)
        Me.PanelTop.Controls.Add(Me.ChLinea3)
        Me.PanelTop.Controls.Add(Me.ChLinea2)
        Me.PanelTop.Controls.Add(Me.ChLinea1)
        Me.PanelTop.Controls.Add(Me.LInfoComEti)
        Me.PanelTop.Controls.Add(Me.BRefrescar)
        Me.PanelTop.Controls.Add(Me.LabelControl15)
        Me.PanelTop.Controls.Add(Me.BParte)
        Me.PanelTop.Controls.Add(Me.BInfo)
        Me.PanelTop.Controls.Add(Me.BCerrar)
        Me.PanelTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelTop.Location = New System.Drawing.Point(0, 0)
        Me.PanelTop.Name = "PanelTop"
        Me.PanelTop.Size = New System.Drawing.Size(1281, 82)
        Me.PanelTop.TabIndex = 3
        '
        'ChLinea7
        '
        Me.ChLinea7.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.ChLinea7.Appearance.Font = New System.Drawing.Font("Tahoma", 14.0!, System.Drawing.FontStyle.Bold)
        Me.ChLinea7.Appearance.ForeColor = System.Drawing.Color.Black
        Me.ChLinea7.Appearance.Options.UseBackColor = True
        Me.ChLinea7.Appearance.Options.UseFont = True
        Me.ChLinea7.Appearance.Options.UseForeColor = True
        Me.ChLinea7.AppearancePressed.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ChLinea7.AppearancePressed.Options.UseBackColor = True
        Me.ChLinea7.Location = New System.Drawing.Point(804, 16)
        Me.ChLinea7.Name = "ChLinea7"
        Me.ChLinea7.Size = New System.Drawing.Size(67, 48)
        Me.ChLinea7.TabIndex = 66
        Me.ChLinea7.TabStop = False
        Me.ChLinea7.Text = "L11"
        '
        'TFecha
        '
        Me.TFecha.Location = New System.Drawing.Point(133, 16)
        Me.TFecha.Name = "TFecha"
        Me.TFecha.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 12.0!)
        Me.TFecha.Properties.Appearance.Options.UseFont = True
        Me.TFecha.Properties.ReadOnly = True
        Me.TFecha.Size = New System.Drawing.Size(101, 26)
        Me.TFecha.TabIndex = 65
        '
        'LFecha
        '
        Me.LFecha.Appearance.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.LFecha.Appearance.Options.UseFont = True
        Me.LFecha.Location = New System.Drawing.Point(80, 19)
        Me.LFecha.Name = "LFecha"
        Me.LFecha.Size = New System.Drawing.Size(47, 19)
        Me.LFecha.TabIndex = 64
        Me.LFecha.Text = "Fecha"
        '
        'LOP
        '
        Me.LOP.Appearance.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.LOP.Appearance.Options.UseFont = True
        Me.LOP.Location = New System.Drawing.Point(131, 46)
        Me.LOP.Name = "LOP"
        Me.LOP.Size = New System.Drawing.Size(15, 19)
        Me.LOP.TabIndex = 63
        Me.LOP.Text = "..."
        '
        'LabelControl16
        '
        Me.LabelControl16.Appearance.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.LabelControl16.Appearance.Options.UseFont = True
        Me.LabelControl16.Location = New System.Drawing.Point(80, 46)
        Me.LabelControl16.Name = "LabelControl16"
        Me.LabelControl16.Size = New System.Drawing.Size(33, 19)
        Me.LabelControl16.TabIndex = 62
        Me.LabelControl16.Text = "O.P."
        '
        'BTodas
        '
        Me.BTodas.Appearance.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Bold)
        Me.BTodas.Appearance.Options.UseFont = True
        Me.BTodas.Location = New System.Drawing.Point(299, 16)
        Me.BTodas.Name = "BTodas"
        Me.BTodas.Size = New System.Drawing.Size(60, 48)
        Me.BTodas.TabIndex = 61
        Me.BTodas.Text = "Todas"
        '
        'ChLinea6
        '
        Me.ChLinea6.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.ChLinea6.Appearance.Font = New System.Drawing.Font("Tahoma", 14.0!, System.Drawing.FontStyle.Bold)
        Me.ChLinea6.Appearance.ForeColor = System.Drawing.Color.Black
        Me.ChLinea6.Appearance.Options.UseBackColor = True
        Me.ChLinea6.Appearance.Options.UseFont = True
        Me.ChLinea6.Appearance.Options.UseForeColor = True
        Me.ChLinea6.AppearancePressed.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ChLinea6.AppearancePressed.Options.UseBackColor = True
        Me.ChLinea6.Location = New System.Drawing.Point(731, 16)
        Me.ChLinea6.Name = "ChLinea6"
        Me.ChLinea6.Size = New System.Drawing.Size(67, 48)
        Me.ChLinea6.TabIndex = 60
        Me.ChLinea6.TabStop = False
        Me.ChLinea6.Text = "L11"
        '
        'ChLinea5
        '
        Me.ChLinea5.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.ChLinea5.Appearance.Font = New System.Drawing.Font("Tahoma", 14.0!, System.Drawing.FontStyle.Bold)
        Me.ChLinea5.Appearance.ForeColor = System.Drawing.Color.Black
        Me.ChLinea5.Appearance.Options.UseBackColor = True
        Me.ChLinea5.Appearance.Options.UseFont = True
        Me.ChLinea5.Appearance.Options.UseForeColor = True
        Me.ChLinea5.AppearancePressed.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ChLinea5.AppearancePressed.Options.UseBackColor = True
        Me.ChLinea5.Location = New System.Drawing.Point(658, 16)
        Me.ChLinea5.Name = "ChLinea5"
        Me.ChLinea5.Size = New System.Drawing.Size(67, 48)
        Me.ChLinea5.TabIndex = 59
        Me.ChLinea5.TabStop = False
        Me.ChLinea5.Text = "L11"
        '
        'ChLinea4
        '
        Me.ChLinea4.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.ChLinea4.Appearance.Font = New System.Drawing.Font("Tahoma", 14.0!, System.Drawing.FontStyle.Bold)
        Me.ChLinea4.Appearance.ForeColor = System.Drawing.Color.Black
        Me.ChLinea4.Appearance.Options.UseBackColor = True
        Me.ChLinea4.Appearance.Options.UseFont = True
        Me.ChLinea4.Appearance.Options.UseForeColor = True
        Me.ChLinea4.AppearancePressed.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ChLinea4.AppearancePressed.Options.UseBackColor = True
        Me.ChLinea4.Location = New System.Drawing.Point(584, 16)
        Me.ChLinea4.Name = "ChLinea4"
        Me.ChLinea4.Size = New System.Drawing.Size(67, 48)
        Me.ChLinea4.TabIndex = 58
        Me.ChLinea4.TabStop = False
        Me.ChLinea4.Text = "L11"
        '
        'ChLinea3
        '
        Me.ChLinea3.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.ChLinea3.Appearance.Font = New System.Drawing.Font("Tahoma", 14.0!, System.Drawing.FontStyle.Bold)
        Me.ChLinea3.Appearance.ForeColor = System.Drawing.Color.Black
        Me.ChLinea3.Appearance.Options.UseBackColor = True
        Me.ChLinea3.Appearance.Options.UseFont = True
        Me.ChLinea3.Appearance.Options.UseForeColor = True
        Me.ChLinea3.AppearancePressed.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ChLinea3.AppearancePressed.Options.UseBackColor = True
        Me.ChLinea3.Location = New System.Drawing.Point(511, 16)
        Me.ChLinea3.Name = "ChLinea3"
        Me.ChLinea3.Size = New System.Drawing.Size(67, 48)
        Me.ChLinea3.TabIndex = 57
        Me.ChLinea3.TabStop = False
        Me.ChLinea3.Text = "L11"
        '
        'ChLinea2
        '
        Me.ChLinea2.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.ChLinea2.Appearance.Font = New System.Drawing.Font("Tahoma", 14.0!, System.Drawing.FontStyle.Bold)
        Me.ChLinea2.Appearance.ForeColor = System.Drawing.Color.Black
        Me.ChLinea2.Appearance.Options.UseBackColor = True
        Me.ChLinea2.Appearance.Options.UseFont = True
        Me.ChLinea2.Appearance.Options.UseForeColor = True
        Me.ChLinea2.AppearancePressed.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ChLinea2.AppearancePressed.Options.UseBackColor = True
        Me.ChLinea2.Location = New System.Drawing.Point(438, 16)
        Me.ChLinea2.Name = "ChLinea2"
        Me.ChLinea2.Size = New System.Drawing.Size(67, 48)
        Me.ChLinea2.TabIndex = 56
        Me.ChLinea2.TabStop = False
        Me.ChLinea2.Text = "L11"
        '
        'ChLinea1
        '
        Me.ChLinea1.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.ChLinea1.Appearance.Font = New System.Drawing.Font("Tahoma", 14.0!, System.Drawing.FontStyle.Bold)
        Me.ChLinea1.Appearance.ForeColor = System.Drawing.Color.Black
        Me.ChLinea1.Appearance.Options.UseBackColor = True
        Me.ChLinea1.Appearance.Options.UseFont = True
        Me.ChLinea1.Appearance.Options.UseForeColor = True
        Me.ChLinea1.AppearancePressed.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ChLinea1.AppearancePressed.Options.UseBackColor = True
        Me.ChLinea1.Location = New System.Drawing.Point(365, 16)
        Me.ChLinea1.Name = "ChLinea1"
        Me.ChLinea1.Size = New System.Drawing.Size(67, 48)
        Me.ChLinea1.TabIndex = 55
        Me.ChLinea1.TabStop = False
        Me.ChLinea1.Text = "L11"
        '
        'LInfoComEti
        '
        Me.LInfoComEti.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.LInfoComEti.Location = New System.Drawing.Point(75, 12)
        Me.LInfoComEti.Name = "LInfoComEti"
        Me.LInfoComEti.Size = New System.Drawing.Size(8, 8)
        Me.LInfoComEti.TabIndex = 54
        '
        'BRefrescar
        '
        Me.BRefrescar.Appearance.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Bold)
        Me.BRefrescar.Appearance.Options.UseFont = True
        Me.BRefrescar.ImageOptions.ImageToTextAlignment = DevExpress.XtraEditors.ImageAlignToText.LeftCenter
        Me.BRefrescar.ImageOptions.Location = DevExpress.XtraEditors.ImageLocation.MiddleCenter
        Me.BRefrescar.ImageOptions.SvgImage = CType(resources.GetObject("BRefrescar.ImageOptions.SvgImage"), DevExpress.Utils.Svg.SvgImage)
        Me.BRefrescar.Location = New System.Drawing.Point(12, 16)
        Me.BRefrescar.Name = "BRefrescar"
        Me.BRefrescar.Size = New System.Drawing.Size(57, 48)
        Me.BRefrescar.TabIndex = 15
        '
        'LabelControl15
        '
        Me.LabelControl15.Appearance.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.LabelControl15.Appearance.Options.UseFont = True
        Me.LabelControl15.Location = New System.Drawing.Point(249, 30)
        Me.LabelControl15.Name = "LabelControl15"
        Me.LabelControl15.Size = New System.Drawing.Size(44, 19)
        Me.LabelControl15.TabIndex = 9
        Me.LabelControl15.Text = "Línea"
        '
        'BParte
        '
        Me.BParte.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BParte.Appearance.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Bold)
        Me.BParte.Appearance.Options.UseFont = True
        Me.BParte.Enabled = False
        Me.BParte.ImageOptions.SvgImage = CType(resources.GetObject("BParte.ImageOptions.SvgImage"), DevExpress.Utils.Svg.SvgImage)
        Me.BParte.Location = New System.Drawing.Point(1010, 16)
        Me.BParte.Name = "BParte"
        Me.BParte.Size = New System.Drawing.Size(96, 48)
        Me.BParte.TabIndex = 5
        Me.BParte.Text = "Parte"
        '
        'BInfo
        '
        Me.BInfo.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BInfo.Appearance.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Bold)
        Me.BInfo.Appearance.Options.UseFont = True
        Me.BInfo.Enabled = False
        Me.BInfo.ImageOptions.SvgImage = CType(resources.GetObject("BInfo.ImageOptions.SvgImage"), DevExpress.Utils.Svg.SvgImage)
        Me.BInfo.Location = New System.Drawing.Point(887, 16)
        Me.BInfo.Name = "BInfo"
        Me.BInfo.Size = New System.Drawing.Size(119, 48)
        Me.BInfo.TabIndex = 8
        Me.BInfo.Text = "Info línea"
        '
        'BCerrar
        '
        Me.BCerrar.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BCerrar.Appearance.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Bold)
        Me.BCerrar.Appearance.Options.UseFont = True
        Me.BCerrar.ImageOptions.SvgImage = CType(resources.GetObject("BCerrar.ImageOptions.SvgImage"), DevExpress.Utils.Svg.SvgImage)
        Me.BCerrar.Location = New System.Drawing.Point(1112, 16)
        Me.BCerrar.Name = "BCerrar"
        Me.BCerrar.Size = New System.Drawing.Size(157, 48)
        Me.BCerrar.TabIndex = 0
        Me.BCerrar.Text = "(F11)  CERRAR"
        '
        'PanelControl1
        '
        Me.PanelControl1.Controls.Add(Me.LVersion)
        Me.PanelControl1.Controls.Add(Me.LPerfil)
        Me.PanelControl1.Controls.Add(Me.LUsuario)
        Me.PanelControl1.Controls.Add(Me.LPuesto)
        Me.PanelControl1.Controls.Add(Me.LDelegacion)
        Me.PanelControl1.Controls.Add(Me.LEmpresa)
        Me.PanelControl1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PanelControl1.Location = New System.Drawing.Point(0, 706)
        Me.PanelControl1.Name = "PanelControl1"
        Me.PanelControl1.Size = New System.Drawing.Size(1281, 33)
        Me.PanelControl1.TabIndex = 4
        '
        'LVersion
        '
        Me.LVersion.Location = New System.Drawing.Point(674, 10)
        Me.LVersion.Name = "LVersion"
        Me.LVersion.Size = New System.Drawing.Size(35, 13)
        Me.LVersion.TabIndex = 5
        Me.LVersion.Text = "Version"
        '
        'LPerfil
        '
        Me.LPerfil.Location = New System.Drawing.Point(484, 10)
        Me.LPerfil.Name = "LPerfil"
        Me.LPerfil.Size = New System.Drawing.Size(24, 13)
        Me.LPerfil.TabIndex = 4
        Me.LPerfil.Text = "Perfil"
        '
        'LUsuario
        '
        Me.LUsuario.Location = New System.Drawing.Point(332, 10)
        Me.LUsuario.Name = "LUsuario"
        Me.LUsuario.Size = New System.Drawing.Size(36, 13)
        Me.LUsuario.TabIndex = 3
        Me.LUsuario.Text = "Usuario"
        '
        'LPuesto
        '
        Me.LPuesto.Location = New System.Drawing.Point(227, 10)
        Me.LPuesto.Name = "LPuesto"
        Me.LPuesto.Size = New System.Drawing.Size(33, 13)
        Me.LPuesto.TabIndex = 2
        Me.LPuesto.Text = "Puesto"
        '
        'LDelegacion
        '
        Me.LDelegacion.Location = New System.Drawing.Point(115, 10)
        Me.LDelegacion.Name = "LDelegacion"
        Me.LDelegacion.Size = New System.Drawing.Size(52, 13)
        Me.LDelegacion.TabIndex = 1
        Me.LDelegacion.Text = "Delegacion"
        '
        'LEmpresa
        '
        Me.LEmpresa.Location = New System.Drawing.Point(12, 10)
        Me.LEmpresa.Name = "LEmpresa"
        Me.LEmpresa.Size = New System.Drawing.Size(41, 13)
        Me.LEmpresa.TabIndex = 0
        Me.LEmpresa.Text = "Empresa"
        '
        'XtraTabC
        '
        Me.XtraTabC.AppearancePage.Header.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Bold)
        Me.XtraTabC.AppearancePage.Header.Options.UseFont = True
        Me.XtraTabC.Dock = System.Windows.Forms.DockStyle.Fill
        Me.XtraTabC.Location = New System.Drawing.Point(0, 82)
        Me.XtraTabC.Name = "XtraTabC"
        Me.XtraTabC.SelectedTabPage = Me.XtraTabPageEncajado
        Me.XtraTabC.Size = New System.Drawing.Size(1281, 624)
        Me.XtraTabC.TabIndex = 5
        Me.XtraTabC.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.XtraTabPageEncajado, Me.XtraTabPageOT, Me.XtraTabPageGrafico, Me.XtraTabPageLogPLC, Me.XtraTabPageSetup})
        '
        'XtraTabPageEncajado
        '
        Me.XtraTabPageEncajado.Controls.Add(Me.PanelEncajado)
        Me.XtraTabPageEncajado.Name = "XtraTabPageEncajado"
        Me.XtraTabPageEncajado.Size = New System.Drawing.Size(1279, 594)
        Me.XtraTabPageEncajado.Text = "Gestión del paletizado automático"
        '
        'PanelEncajado
        '
        Me.PanelEncajado.Controls.Add(Me.PanelOt)
        Me.PanelEncajado.Controls.Add(Me.PanelLote)
        Me.PanelEncajado.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelEncajado.Location = New System.Drawing.Point(0, 0)
        Me.PanelEncajado.Name = "PanelEncajado"
        Me.PanelEncajado.Padding = New System.Windows.Forms.Padding(3)
        Me.PanelEncajado.Size = New System.Drawing.Size(1279, 594)
        Me.PanelEncajado.TabIndex = 3
        Me.PanelEncajado.Visible = False
        '
        'PanelOt
        '
        Me.PanelOt.Controls.Add(Me.PanelControl4)
        Me.PanelOt.Controls.Add(Me.PanelControl3)
        Me.PanelOt.Controls.Add(Me.PanelOtTop)
        Me.PanelOt.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelOt.Location = New System.Drawing.Point(5, 5)
        Me.PanelOt.Name = "PanelOt"
        Me.PanelOt.Padding = New System.Windows.Forms.Padding(4)
        Me.PanelOt.Size = New System.Drawing.Size(1269, 511)
        Me.PanelOt.TabIndex = 0
        '
        'PanelControl4
        '
        Me.PanelControl4.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.PanelControl4.Controls.Add(Me.GridPalets)
        Me.PanelControl4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelControl4.Location = New System.Drawing.Point(6, 159)
        Me.PanelControl4.Name = "PanelControl4"
        Me.PanelControl4.Padding = New System.Windows.Forms.Padding(4)
        Me.PanelControl4.Size = New System.Drawing.Size(1257, 346)
        Me.PanelControl4.TabIndex = 62
        '
        'GridPalets
        '
        Me.GridPalets.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridPalets.Font = New System.Drawing.Font("Tahoma", 14.0!)
        Me.GridPalets.Location = New System.Drawing.Point(4, 4)
        Me.GridPalets.MainView = Me.GridView2
        Me.GridPalets.Name = "GridPalets"
        Me.GridPalets.Size = New System.Drawing.Size(1249, 338)
        Me.GridPalets.TabIndex = 17
        Me.GridPalets.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridView2})
        '
        'GridView2
        '
        Me.GridView2.GridControl = Me.GridPalets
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
        'PanelControl3
        '
        Me.PanelControl3.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.PanelControl3.Controls.Add(Me.BCambiarLinea)
        Me.PanelControl3.Controls.Add(Me.ChFinalizados)
        Me.PanelControl3.Controls.Add(Me.ChIniciados)
        Me.PanelControl3.Controls.Add(Me.ChPendientes)
        Me.PanelControl3.Controls.Add(Me.ChVerPlataforma)
        Me.PanelControl3.Controls.Add(Me.ChAgrupado)
        Me.PanelControl3.Controls.Add(Me.ChSoloOtActual)
        Me.PanelControl3.Controls.Add(Me.BClonarPalet)
        Me.PanelControl3.Controls.Add(Me.BMarcarPalet)
        Me.PanelControl3.Controls.Add(Me.BBorrarPalet)
        Me.PanelControl3.Controls.Add(Me.BEditarPalet)
        Me.PanelControl3.Controls.Add(Me.BIniciarLecturas)
        Me.PanelControl3.Controls.Add(Me.BSimularPLC)
        Me.PanelControl3.Controls.Add(Me.BGenerarPalets)
        Me.PanelControl3.Controls.Add(Me.LabelControl1)
        Me.PanelControl3.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelControl3.Location = New System.Drawing.Point(6, 64)
        Me.PanelControl3.Name = "PanelControl3"
        Me.PanelControl3.Size = New System.Drawing.Size(1257, 95)
        Me.PanelControl3.TabIndex = 61
        '
        'BCambiarLinea
        '
        Me.BCambiarLinea.Appearance.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Bold)
        Me.BCambiarLinea.Appearance.Options.UseFont = True
        Me.BCambiarLinea.ImageOptions.SvgImage = Global.QuataVan.My.Resources.Resources.linespacing
        Me.BCambiarLinea.Location = New System.Drawing.Point(396, 10)
        Me.BCambiarLinea.Name = "BCambiarLinea"
        Me.BCambiarLinea.Size = New System.Drawing.Size(86, 45)
        Me.BCambiarLinea.TabIndex = 90
        Me.BCambiarLinea.Text = "Línea"
        Me.BCambiarLinea.ToolTip = "Cambiar línea de producción en los palets seleccionados"
        Me.BCambiarLinea.Visible = False
        '
        'ChFinalizados
        '
        Me.ChFinalizados.Checked = True
        Me.ChFinalizados.Location = New System.Drawing.Point(871, 66)
        Me.ChFinalizados.Name = "ChFinalizados"
        Me.ChFinalizados.Size = New System.Drawing.Size(84, 23)
        Me.ChFinalizados.TabIndex = 89
        Me.ChFinalizados.Text = "Finalizados"
        '
        'ChIniciados
        '
        Me.ChIniciados.Checked = True
        Me.ChIniciados.Location = New System.Drawing.Point(781, 66)
        Me.ChIniciados.Name = "ChIniciados"
        Me.ChIniciados.Size = New System.Drawing.Size(84, 23)
        Me.ChIniciados.TabIndex = 88
        Me.ChIniciados.Text = "Iniciados"
        '
        'ChPendientes
        '
        Me.ChPendientes.Checked = True
        Me.ChPendientes.Location = New System.Drawing.Point(691, 66)
        Me.ChPendientes.Name = "ChPendientes"
        Me.ChPendientes.Size = New System.Drawing.Size(84, 23)
        Me.ChPendientes.TabIndex = 87
        Me.ChPendientes.Text = "Pendientes"
        '
        'ChVerPlataforma
        '
        Me.ChVerPlataforma.EditValue = True
        Me.ChVerPlataforma.Location = New System.Drawing.Point(532, 69)
        Me.ChVerPlataforma.Name = "ChVerPlataforma"
        Me.ChVerPlataforma.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.ChVerPlataforma.Properties.Appearance.Options.UseFont = True
        Me.ChVerPlataforma.Properties.Caption = "Ver PLATAFORMA"
        Me.ChVerPlataforma.Size = New System.Drawing.Size(153, 20)
        Me.ChVerPlataforma.TabIndex = 86
        '
        'ChAgrupado
        '
        Me.ChAgrupado.EditValue = True
        Me.ChAgrupado.Location = New System.Drawing.Point(373, 70)
        Me.ChAgrupado.Name = "ChAgrupado"
        Me.ChAgrupado.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.ChAgrupado.Properties.Appearance.Options.UseFont = True
        Me.ChAgrupado.Properties.Caption = "Listado AGRUPADO"
        Me.ChAgrupado.Size = New System.Drawing.Size(153, 20)
        Me.ChAgrupado.TabIndex = 6
        '
        'ChSoloOtActual
        '
        Me.ChSoloOtActual.Location = New System.Drawing.Point(215, 71)
        Me.ChSoloOtActual.Name = "ChSoloOtActual"
        Me.ChSoloOtActual.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.ChSoloOtActual.Properties.Appearance.Options.UseFont = True
        Me.ChSoloOtActual.Properties.Caption = "Lista sólo O.T. actual"
        Me.ChSoloOtActual.Size = New System.Drawing.Size(142, 20)
        Me.ChSoloOtActual.TabIndex = 85
        Me.ChSoloOtActual.Visible = False
        '
        'BClonarPalet
        '
        Me.BClonarPalet.Appearance.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Bold)
        Me.BClonarPalet.Appearance.Options.UseFont = True
        Me.BClonarPalet.ImageOptions.SvgImage = CType(resources.GetObject("BClonarPalet.ImageOptions.SvgImage"), DevExpress.Utils.Svg.SvgImage)
        Me.BClonarPalet.Location = New System.Drawing.Point(193, 10)
        Me.BClonarPalet.Name = "BClonarPalet"
        Me.BClonarPalet.Size = New System.Drawing.Size(96, 45)
        Me.BClonarPalet.TabIndex = 84
        Me.BClonarPalet.Text = "Clonar"
        Me.BClonarPalet.ToolTip = "Nuevo palet igual al seleccionado"
        Me.BClonarPalet.Visible = False
        '
        'BMarcarPalet
        '
        Me.BMarcarPalet.Appearance.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Bold)
        Me.BMarcarPalet.Appearance.Options.UseFont = True
        Me.BMarcarPalet.ImageOptions.SvgImage = CType(resources.GetObject("BMarcarPalet.ImageOptions.SvgImage"), DevExpress.Utils.Svg.SvgImage)
        Me.BMarcarPalet.Location = New System.Drawing.Point(591, 10)
        Me.BMarcarPalet.Name = "BMarcarPalet"
        Me.BMarcarPalet.Size = New System.Drawing.Size(195, 45)
        Me.BMarcarPalet.TabIndex = 83
        Me.BMarcarPalet.Text = "Marcar finalizado"
        Me.BMarcarPalet.Visible = False
        '
        'BBorrarPalet
        '
        Me.BBorrarPalet.Appearance.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Bold)
        Me.BBorrarPalet.Appearance.Options.UseFont = True
        Me.BBorrarPalet.ImageOptions.SvgImage = CType(resources.GetObject("BBorrarPalet.ImageOptions.SvgImage"), DevExpress.Utils.Svg.SvgImage)
        Me.BBorrarPalet.Location = New System.Drawing.Point(488, 10)
        Me.BBorrarPalet.Name = "BBorrarPalet"
        Me.BBorrarPalet.Size = New System.Drawing.Size(97, 45)
        Me.BBorrarPalet.TabIndex = 82
        Me.BBorrarPalet.Text = "Borrar"
        Me.BBorrarPalet.Visible = False
        '
        'BEditarPalet
        '
        Me.BEditarPalet.Appearance.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Bold)
        Me.BEditarPalet.Appearance.Options.UseFont = True
        Me.BEditarPalet.ImageOptions.SvgImage = CType(resources.GetObject("BEditarPalet.ImageOptions.SvgImage"), DevExpress.Utils.Svg.SvgImage)
        Me.BEditarPalet.Location = New System.Drawing.Point(295, 10)
        Me.BEditarPalet.Name = "BEditarPalet"
        Me.BEditarPalet.Size = New System.Drawing.Size(95, 45)
        Me.BEditarPalet.TabIndex = 81
        Me.BEditarPalet.Text = "Editar"
        Me.BEditarPalet.ToolTip = "editar palet"
        Me.BEditarPalet.Visible = False
        '
        'BIniciarLecturas
        '
        Me.BIniciarLecturas.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BIniciarLecturas.Appearance.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Bold)
        Me.BIniciarLecturas.Appearance.Options.UseFont = True
        Me.BIniciarLecturas.ImageOptions.SvgImage = CType(resources.GetObject("BIniciarLecturas.ImageOptions.SvgImage"), DevExpress.Utils.Svg.SvgImage)
        Me.BIniciarLecturas.Location = New System.Drawing.Point(1040, 10)
        Me.BIniciarLecturas.Name = "BIniciarLecturas"
        Me.BIniciarLecturas.Size = New System.Drawing.Size(213, 45)
        Me.BIniciarLecturas.TabIndex = 80
        Me.BIniciarLecturas.Text = "Iniciar lecturas"
        '
        'BSimularPLC
        '
        Me.BSimularPLC.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BSimularPLC.Appearance.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Bold)
        Me.BSimularPLC.Appearance.Options.UseFont = True
        Me.BSimularPLC.ImageOptions.SvgImage = CType(resources.GetObject("BSimularPLC.ImageOptions.SvgImage"), DevExpress.Utils.Svg.SvgImage)
        Me.BSimularPLC.Location = New System.Drawing.Point(794, 10)
        Me.BSimularPLC.Name = "BSimularPLC"
        Me.BSimularPLC.Size = New System.Drawing.Size(240, 45)
        Me.BSimularPLC.TabIndex = 79
        Me.BSimularPLC.Text = "Simular PLC-Lectura man."
        Me.BSimularPLC.Visible = False
        '
        'BGenerarPalets
        '
        Me.BGenerarPalets.Appearance.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Bold)
        Me.BGenerarPalets.Appearance.Options.UseFont = True
        Me.BGenerarPalets.ImageOptions.SvgImage = CType(resources.GetObject("BGenerarPalets.ImageOptions.SvgImage"), DevExpress.Utils.Svg.SvgImage)
        Me.BGenerarPalets.Location = New System.Drawing.Point(11, 10)
        Me.BGenerarPalets.Name = "BGenerarPalets"
        Me.BGenerarPalets.Size = New System.Drawing.Size(176, 45)
        Me.BGenerarPalets.TabIndex = 66
        Me.BGenerarPalets.Text = "Generar palets"
        '
        'LabelControl1
        '
        Me.LabelControl1.Appearance.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.LabelControl1.Appearance.Options.UseFont = True
        Me.LabelControl1.Location = New System.Drawing.Point(7, 72)
        Me.LabelControl1.Name = "LabelControl1"
        Me.LabelControl1.Size = New System.Drawing.Size(180, 19)
        Me.LabelControl1.TabIndex = 7
        Me.LabelControl1.Text = "RELACION DE PALETS"
        '
        'PanelOtTop
        '
        Me.PanelOtTop.Controls.Add(Me.BFinalizarOt)
        Me.PanelOtTop.Controls.Add(Me.LModo)
        Me.PanelOtTop.Controls.Add(Me.CoModoGeneracionPalets)
        Me.PanelOtTop.Controls.Add(Me.CoOT)
        Me.PanelOtTop.Controls.Add(Me.LLOT)
        Me.PanelOtTop.Controls.Add(Me.LCodArticulo)
        Me.PanelOtTop.Controls.Add(Me.LNombreArticulo)
        Me.PanelOtTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelOtTop.Location = New System.Drawing.Point(6, 6)
        Me.PanelOtTop.Name = "PanelOtTop"
        Me.PanelOtTop.Size = New System.Drawing.Size(1257, 58)
        Me.PanelOtTop.TabIndex = 60
        '
        'BFinalizarOt
        '
        Me.BFinalizarOt.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BFinalizarOt.Appearance.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Bold)
        Me.BFinalizarOt.Appearance.Options.UseFont = True
        Me.BFinalizarOt.ImageOptions.SvgImage = CType(resources.GetObject("BFinalizarOt.ImageOptions.SvgImage"), DevExpress.Utils.Svg.SvgImage)
        Me.BFinalizarOt.Location = New System.Drawing.Point(1148, 5)
        Me.BFinalizarOt.Name = "BFinalizarOt"
        Me.BFinalizarOt.Size = New System.Drawing.Size(97, 45)
        Me.BFinalizarOt.TabIndex = 94
        Me.BFinalizarOt.Text = "FIN OT"
        Me.BFinalizarOt.Visible = False
        '
        'LModo
        '
        Me.LModo.Appearance.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.LModo.Appearance.Options.UseFont = True
        Me.LModo.Location = New System.Drawing.Point(8, 21)
        Me.LModo.Name = "LModo"
        Me.LModo.Size = New System.Drawing.Size(165, 19)
        Me.LModo.TabIndex = 93
        Me.LModo.Text = "MODO GENERACION"
        '
        'CoModoGeneracionPalets
        '
        Me.CoModoGeneracionPalets.Location = New System.Drawing.Point(182, 15)
        Me.CoModoGeneracionPalets.Name = "CoModoGeneracionPalets"
        Me.CoModoGeneracionPalets.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 14.0!)
        Me.CoModoGeneracionPalets.Properties.Appearance.Options.UseFont = True
        Me.CoModoGeneracionPalets.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.CoModoGeneracionPalets.Size = New System.Drawing.Size(242, 30)
        Me.CoModoGeneracionPalets.TabIndex = 92
        '
        'CoOT
        '
        Me.CoOT.Location = New System.Drawing.Point(499, 15)
        Me.CoOT.Name = "CoOT"
        Me.CoOT.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 14.0!)
        Me.CoOT.Properties.Appearance.Options.UseFont = True
        Me.CoOT.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.CoOT.Size = New System.Drawing.Size(135, 30)
        Me.CoOT.TabIndex = 10
        '
        'LLOT
        '
        Me.LLOT.Appearance.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.LLOT.Appearance.Options.UseFont = True
        Me.LLOT.Location = New System.Drawing.Point(458, 21)
        Me.LLOT.Name = "LLOT"
        Me.LLOT.Size = New System.Drawing.Size(38, 19)
        Me.LLOT.TabIndex = 6
        Me.LLOT.Text = "O.T. "
        '
        'LCodArticulo
        '
        Me.LCodArticulo.Appearance.Font = New System.Drawing.Font("Tahoma", 17.0!, System.Drawing.FontStyle.Bold)
        Me.LCodArticulo.Appearance.ForeColor = System.Drawing.Color.Maroon
        Me.LCodArticulo.Appearance.Options.UseFont = True
        Me.LCodArticulo.Appearance.Options.UseForeColor = True
        Me.LCodArticulo.Location = New System.Drawing.Point(641, 15)
        Me.LCodArticulo.Name = "LCodArticulo"
        Me.LCodArticulo.Size = New System.Drawing.Size(75, 28)
        Me.LCodArticulo.TabIndex = 8
        Me.LCodArticulo.Text = "02345"
        '
        'LNombreArticulo
        '
        Me.LNombreArticulo.Appearance.Font = New System.Drawing.Font("Tahoma", 17.0!, System.Drawing.FontStyle.Bold)
        Me.LNombreArticulo.Appearance.ForeColor = System.Drawing.Color.Maroon
        Me.LNombreArticulo.Appearance.Options.UseFont = True
        Me.LNombreArticulo.Appearance.Options.UseForeColor = True
        Me.LNombreArticulo.Location = New System.Drawing.Point(733, 15)
        Me.LNombreArticulo.Name = "LNombreArticulo"
        Me.LNombreArticulo.Size = New System.Drawing.Size(236, 28)
        Me.LNombreArticulo.TabIndex = 9
        Me.LNombreArticulo.Text = "FILETE FINO AJILLO"
        '
        'PanelLote
        '
        Me.PanelLote.Controls.Add(Me.Bkg)
        Me.PanelLote.Controls.Add(Me.LkgPT)
        Me.PanelLote.Controls.Add(Me.LkgMP)
        Me.PanelLote.Controls.Add(Me.LIdLote)
        Me.PanelLote.Controls.Add(Me.LPLU)
        Me.PanelLote.Controls.Add(Me.LPvpEncolado)
        Me.PanelLote.Controls.Add(Me.LEncoladoStr)
        Me.PanelLote.Controls.Add(Me.ChConfirmarLoteAlGrabar)
        Me.PanelLote.Controls.Add(Me.LNombreAplicador)
        Me.PanelLote.Controls.Add(Me.LEtiquetadora)
        Me.PanelLote.Controls.Add(Me.LLEtiquetadora)
        Me.PanelLote.Controls.Add(Me.BBuscarLote)
        Me.PanelLote.Controls.Add(Me.TFechaEnvase)
        Me.PanelLote.Controls.Add(Me.LabelControl2)
        Me.PanelLote.Controls.Add(Me.TLote)
        Me.PanelLote.Controls.Add(Me.LLote)
        Me.PanelLote.Controls.Add(Me.LLEncoladoStr)
        Me.PanelLote.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PanelLote.Location = New System.Drawing.Point(5, 516)
        Me.PanelLote.Name = "PanelLote"
        Me.PanelLote.Size = New System.Drawing.Size(1269, 73)
        Me.PanelLote.TabIndex = 3
        Me.PanelLote.Visible = False
        '
        'Bkg
        '
        Me.Bkg.Appearance.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.Bkg.Appearance.Options.UseFont = True
        Me.Bkg.ImageOptions.Image = CType(resources.GetObject("Bkg.ImageOptions.Image"), System.Drawing.Image)
        Me.Bkg.Location = New System.Drawing.Point(1032, 7)
        Me.Bkg.Name = "Bkg"
        Me.Bkg.Size = New System.Drawing.Size(60, 27)
        Me.Bkg.TabIndex = 58
        Me.Bkg.Text = "kg"
        '
        'LkgPT
        '
        Me.LkgPT.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.LkgPT.Appearance.Font = New System.Drawing.Font("Tahoma", 14.0!, System.Drawing.FontStyle.Bold)
        Me.LkgPT.Appearance.ForeColor = System.Drawing.Color.Maroon
        Me.LkgPT.Appearance.Options.UseBackColor = True
        Me.LkgPT.Appearance.Options.UseFont = True
        Me.LkgPT.Appearance.Options.UseForeColor = True
        Me.LkgPT.Location = New System.Drawing.Point(881, 39)
        Me.LkgPT.Name = "LkgPT"
        Me.LkgPT.Size = New System.Drawing.Size(12, 23)
        Me.LkgPT.TabIndex = 57
        Me.LkgPT.Text = ".."
        '
        'LkgMP
        '
        Me.LkgMP.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.LkgMP.Appearance.Font = New System.Drawing.Font("Tahoma", 14.0!, System.Drawing.FontStyle.Bold)
        Me.LkgMP.Appearance.ForeColor = System.Drawing.Color.Maroon
        Me.LkgMP.Appearance.Options.UseBackColor = True
        Me.LkgMP.Appearance.Options.UseFont = True
        Me.LkgMP.Appearance.Options.UseForeColor = True
        Me.LkgMP.Location = New System.Drawing.Point(881, 2)
        Me.LkgMP.Name = "LkgMP"
        Me.LkgMP.Size = New System.Drawing.Size(12, 23)
        Me.LkgMP.TabIndex = 56
        Me.LkgMP.Text = ".."
        '
        'LIdLote
        '
        Me.LIdLote.Appearance.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.LIdLote.Appearance.ForeColor = System.Drawing.Color.Silver
        Me.LIdLote.Appearance.Options.UseFont = True
        Me.LIdLote.Appearance.Options.UseForeColor = True
        Me.LIdLote.Location = New System.Drawing.Point(155, 44)
        Me.LIdLote.Name = "LIdLote"
        Me.LIdLote.Size = New System.Drawing.Size(15, 19)
        Me.LIdLote.TabIndex = 55
        Me.LIdLote.Text = "..."
        Me.LIdLote.Visible = False
        '
        'LPLU
        '
        Me.LPLU.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.LPLU.Appearance.Font = New System.Drawing.Font("Tahoma", 17.0!, System.Drawing.FontStyle.Bold)
        Me.LPLU.Appearance.ForeColor = System.Drawing.Color.Maroon
        Me.LPLU.Appearance.Options.UseBackColor = True
        Me.LPLU.Appearance.Options.UseFont = True
        Me.LPLU.Appearance.Options.UseForeColor = True
        Me.LPLU.Location = New System.Drawing.Point(1106, 7)
        Me.LPLU.Name = "LPLU"
        Me.LPLU.Size = New System.Drawing.Size(45, 28)
        Me.LPLU.TabIndex = 54
        Me.LPLU.Text = "PLU"
        Me.LPLU.Visible = False
        '
        'LPvpEncolado
        '
        Me.LPvpEncolado.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.LPvpEncolado.Appearance.Font = New System.Drawing.Font("Tahoma", 17.0!, System.Drawing.FontStyle.Bold)
        Me.LPvpEncolado.Appearance.ForeColor = System.Drawing.Color.Maroon
        Me.LPvpEncolado.Appearance.Options.UseBackColor = True
        Me.LPvpEncolado.Appearance.Options.UseFont = True
        Me.LPvpEncolado.Appearance.Options.UseForeColor = True
        Me.LPvpEncolado.Location = New System.Drawing.Point(1197, 7)
        Me.LPvpEncolado.Name = "LPvpEncolado"
        Me.LPvpEncolado.Size = New System.Drawing.Size(46, 28)
        Me.LPvpEncolado.TabIndex = 53
        Me.LPvpEncolado.Text = "PVP"
        Me.LPvpEncolado.Visible = False
        '
        'LEncoladoStr
        '
        Me.LEncoladoStr.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.LEncoladoStr.Appearance.Font = New System.Drawing.Font("Tahoma", 17.0!, System.Drawing.FontStyle.Bold)
        Me.LEncoladoStr.Appearance.ForeColor = System.Drawing.Color.Maroon
        Me.LEncoladoStr.Appearance.Options.UseBackColor = True
        Me.LEncoladoStr.Appearance.Options.UseFont = True
        Me.LEncoladoStr.Appearance.Options.UseForeColor = True
        Me.LEncoladoStr.Location = New System.Drawing.Point(730, 3)
        Me.LEncoladoStr.Name = "LEncoladoStr"
        Me.LEncoladoStr.Size = New System.Drawing.Size(15, 28)
        Me.LEncoladoStr.TabIndex = 52
        Me.LEncoladoStr.Text = "0"
        Me.LEncoladoStr.Visible = False
        '
        'ChConfirmarLoteAlGrabar
        '
        Me.ChConfirmarLoteAlGrabar.Location = New System.Drawing.Point(1032, 52)
        Me.ChConfirmarLoteAlGrabar.Name = "ChConfirmarLoteAlGrabar"
        Me.ChConfirmarLoteAlGrabar.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.ChConfirmarLoteAlGrabar.Properties.Appearance.Options.UseFont = True
        Me.ChConfirmarLoteAlGrabar.Properties.Caption = "Confirmar LOTE y FECHA al grabar"
        Me.ChConfirmarLoteAlGrabar.Size = New System.Drawing.Size(219, 20)
        Me.ChConfirmarLoteAlGrabar.TabIndex = 34
        '
        'LNombreAplicador
        '
        Me.LNombreAplicador.Appearance.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.LNombreAplicador.Appearance.Options.UseFont = True
        Me.LNombreAplicador.Location = New System.Drawing.Point(229, 11)
        Me.LNombreAplicador.Name = "LNombreAplicador"
        Me.LNombreAplicador.Size = New System.Drawing.Size(15, 19)
        Me.LNombreAplicador.TabIndex = 33
        Me.LNombreAplicador.Text = "..."
        '
        'LEtiquetadora
        '
        Me.LEtiquetadora.Appearance.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.LEtiquetadora.Appearance.Options.UseFont = True
        Me.LEtiquetadora.Location = New System.Drawing.Point(197, 11)
        Me.LEtiquetadora.Name = "LEtiquetadora"
        Me.LEtiquetadora.Size = New System.Drawing.Size(15, 19)
        Me.LEtiquetadora.TabIndex = 32
        Me.LEtiquetadora.Text = "..."
        '
        'LLEtiquetadora
        '
        Me.LLEtiquetadora.Appearance.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.LLEtiquetadora.Appearance.Options.UseFont = True
        Me.LLEtiquetadora.Location = New System.Drawing.Point(105, 11)
        Me.LLEtiquetadora.Name = "LLEtiquetadora"
        Me.LLEtiquetadora.Size = New System.Drawing.Size(77, 19)
        Me.LLEtiquetadora.TabIndex = 31
        Me.LLEtiquetadora.Text = "Aplicador"
        '
        'BBuscarLote
        '
        Me.BBuscarLote.Appearance.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Bold)
        Me.BBuscarLote.Appearance.Options.UseFont = True
        Me.BBuscarLote.ImageOptions.Image = CType(resources.GetObject("BBuscarLote.ImageOptions.Image"), System.Drawing.Image)
        Me.BBuscarLote.ImageOptions.Location = DevExpress.XtraEditors.ImageLocation.MiddleCenter
        Me.BBuscarLote.Location = New System.Drawing.Point(13, 5)
        Me.BBuscarLote.Name = "BBuscarLote"
        Me.BBuscarLote.Size = New System.Drawing.Size(86, 63)
        Me.BBuscarLote.TabIndex = 30
        '
        'TFechaEnvase
        '
        Me.TFechaEnvase.Location = New System.Drawing.Point(560, 36)
        Me.TFechaEnvase.Name = "TFechaEnvase"
        Me.TFechaEnvase.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 16.0!, System.Drawing.FontStyle.Bold)
        Me.TFechaEnvase.Properties.Appearance.Options.UseFont = True
        Me.TFechaEnvase.Properties.MaxLength = 10
        Me.TFechaEnvase.Size = New System.Drawing.Size(147, 32)
        Me.TFechaEnvase.TabIndex = 11
        '
        'LabelControl2
        '
        Me.LabelControl2.Appearance.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.LabelControl2.Appearance.Options.UseFont = True
        Me.LabelControl2.Location = New System.Drawing.Point(445, 42)
        Me.LabelControl2.Name = "LabelControl2"
        Me.LabelControl2.Size = New System.Drawing.Size(109, 19)
        Me.LabelControl2.TabIndex = 10
        Me.LabelControl2.Text = "Fecha envase"
        '
        'TLote
        '
        Me.TLote.Location = New System.Drawing.Point(209, 36)
        Me.TLote.Name = "TLote"
        Me.TLote.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 16.0!, System.Drawing.FontStyle.Bold)
        Me.TLote.Properties.Appearance.Options.UseFont = True
        Me.TLote.Size = New System.Drawing.Size(223, 32)
        Me.TLote.TabIndex = 7
        '
        'LLote
        '
        Me.LLote.Appearance.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.LLote.Appearance.Options.UseFont = True
        Me.LLote.Location = New System.Drawing.Point(105, 44)
        Me.LLote.Name = "LLote"
        Me.LLote.Size = New System.Drawing.Size(36, 19)
        Me.LLote.TabIndex = 6
        Me.LLote.Text = "Lote"
        '
        'LLEncoladoStr
        '
        Me.LLEncoladoStr.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.LLEncoladoStr.Appearance.Font = New System.Drawing.Font("Tahoma", 17.0!, System.Drawing.FontStyle.Bold)
        Me.LLEncoladoStr.Appearance.ForeColor = System.Drawing.Color.Maroon
        Me.LLEncoladoStr.Appearance.Options.UseBackColor = True
        Me.LLEncoladoStr.Appearance.Options.UseFont = True
        Me.LLEncoladoStr.Appearance.Options.UseForeColor = True
        Me.LLEncoladoStr.Location = New System.Drawing.Point(560, 4)
        Me.LLEncoladoStr.Name = "LLEncoladoStr"
        Me.LLEncoladoStr.Size = New System.Drawing.Size(158, 28)
        Me.LLEncoladoStr.TabIndex = 51
        Me.LLEncoladoStr.Text = "Encolado STR"
        Me.LLEncoladoStr.Visible = False
        '
        'XtraTabPageOT
        '
        Me.XtraTabPageOT.Controls.Add(Me.SplitC)
        Me.XtraTabPageOT.Name = "XtraTabPageOT"
        Me.XtraTabPageOT.Padding = New System.Windows.Forms.Padding(3)
        Me.XtraTabPageOT.Size = New System.Drawing.Size(1279, 594)
        Me.XtraTabPageOT.Text = "Ordenes de trabajo"
        '
        'SplitC
        '
        Me.SplitC.Collapsed = True
        Me.SplitC.CollapsePanel = DevExpress.XtraEditors.SplitCollapsePanel.Panel2
        Me.SplitC.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitC.Horizontal = False
        Me.SplitC.Location = New System.Drawing.Point(3, 3)
        Me.SplitC.Name = "SplitC"
        '
        'SplitC.Panel1
        '
        Me.SplitC.Panel1.Controls.Add(Me.GridOts)
        Me.SplitC.Panel1.Controls.Add(Me.PanelTopOrdenes)
        Me.SplitC.Panel1.Text = "Panel1"
        '
        'SplitC.Panel2
        '
        Me.SplitC.Panel2.Controls.Add(Me.GridDetalle)
        Me.SplitC.Panel2.Controls.Add(Me.PanelControl2)
        Me.SplitC.Panel2.Text = "Panel2"
        Me.SplitC.Size = New System.Drawing.Size(1273, 588)
        Me.SplitC.SplitterPosition = 272
        Me.SplitC.TabIndex = 17
        Me.SplitC.Text = "SplitContainerControl1"
        '
        'GridOts
        '
        Me.GridOts.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridOts.Font = New System.Drawing.Font("Tahoma", 14.0!)
        Me.GridOts.Location = New System.Drawing.Point(0, 50)
        Me.GridOts.MainView = Me.GridView9
        Me.GridOts.Name = "GridOts"
        Me.GridOts.Size = New System.Drawing.Size(1273, 528)
        Me.GridOts.TabIndex = 16
        Me.GridOts.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridView9})
        '
        'GridView9
        '
        Me.GridView9.GridControl = Me.GridOts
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
        'PanelTopOrdenes
        '
        Me.PanelTopOrdenes.Controls.Add(Me.BVerDetalle)
        Me.PanelTopOrdenes.Controls.Add(Me.BVolver)
        Me.PanelTopOrdenes.Controls.Add(Me.BSplitHorizontal)
        Me.PanelTopOrdenes.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelTopOrdenes.Location = New System.Drawing.Point(0, 0)
        Me.PanelTopOrdenes.Name = "PanelTopOrdenes"
        Me.PanelTopOrdenes.Size = New System.Drawing.Size(1273, 50)
        Me.PanelTopOrdenes.TabIndex = 4
        '
        'BVerDetalle
        '
        Me.BVerDetalle.Appearance.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Bold)
        Me.BVerDetalle.Appearance.Options.UseFont = True
        Me.BVerDetalle.ImageOptions.Image = CType(resources.GetObject("BVerDetalle.ImageOptions.Image"), System.Drawing.Image)
        Me.BVerDetalle.Location = New System.Drawing.Point(160, 7)
        Me.BVerDetalle.Name = "BVerDetalle"
        Me.BVerDetalle.Size = New System.Drawing.Size(143, 37)
        Me.BVerDetalle.TabIndex = 6
        Me.BVerDetalle.Text = "Ver detalle"
        '
        'BVolver
        '
        Me.BVolver.Appearance.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Bold)
        Me.BVolver.Appearance.Options.UseFont = True
        Me.BVolver.ImageOptions.Image = CType(resources.GetObject("BVolver.ImageOptions.Image"), System.Drawing.Image)
        Me.BVolver.Location = New System.Drawing.Point(5, 7)
        Me.BVolver.Name = "BVolver"
        Me.BVolver.Size = New System.Drawing.Size(98, 37)
        Me.BVolver.TabIndex = 4
        Me.BVolver.Text = "Volver"
        '
        'BSplitHorizontal
        '
        Me.BSplitHorizontal.Appearance.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Bold)
        Me.BSplitHorizontal.Appearance.Options.UseFont = True
        Me.BSplitHorizontal.ImageOptions.Image = CType(resources.GetObject("BSplitHorizontal.ImageOptions.Image"), System.Drawing.Image)
        Me.BSplitHorizontal.Location = New System.Drawing.Point(109, 7)
        Me.BSplitHorizontal.Name = "BSplitHorizontal"
        Me.BSplitHorizontal.Size = New System.Drawing.Size(45, 37)
        Me.BSplitHorizontal.TabIndex = 3
        Me.BSplitHorizontal.Visible = False
        '
        'GridDetalle
        '
        Me.GridDetalle.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridDetalle.Font = New System.Drawing.Font("Tahoma", 14.0!)
        Me.GridDetalle.Location = New System.Drawing.Point(0, 50)
        Me.GridDetalle.MainView = Me.GridView1
        Me.GridDetalle.Name = "GridDetalle"
        Me.GridDetalle.Size = New System.Drawing.Size(0, 0)
        Me.GridDetalle.TabIndex = 17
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
        Me.PanelControl2.Controls.Add(Me.LRepetirEtiquetas)
        Me.PanelControl2.Controls.Add(Me.BRepetirEtiqueta)
        Me.PanelControl2.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelControl2.Location = New System.Drawing.Point(0, 0)
        Me.PanelControl2.Name = "PanelControl2"
        Me.PanelControl2.Size = New System.Drawing.Size(0, 50)
        Me.PanelControl2.TabIndex = 5
        '
        'LRepetirEtiquetas
        '
        Me.LRepetirEtiquetas.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LRepetirEtiquetas.Appearance.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.LRepetirEtiquetas.Appearance.Options.UseFont = True
        Me.LRepetirEtiquetas.Location = New System.Drawing.Point(-19, 5)
        Me.LRepetirEtiquetas.Name = "LRepetirEtiquetas"
        Me.LRepetirEtiquetas.Size = New System.Drawing.Size(10, 19)
        Me.LRepetirEtiquetas.TabIndex = 11
        Me.LRepetirEtiquetas.Text = ".."
        '
        'BRepetirEtiqueta
        '
        Me.BRepetirEtiqueta.Appearance.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Bold)
        Me.BRepetirEtiqueta.Appearance.Options.UseFont = True
        Me.BRepetirEtiqueta.ImageOptions.Image = CType(resources.GetObject("BRepetirEtiqueta.ImageOptions.Image"), System.Drawing.Image)
        Me.BRepetirEtiqueta.Location = New System.Drawing.Point(14, 7)
        Me.BRepetirEtiqueta.Name = "BRepetirEtiqueta"
        Me.BRepetirEtiqueta.Size = New System.Drawing.Size(257, 37)
        Me.BRepetirEtiqueta.TabIndex = 3
        Me.BRepetirEtiqueta.Text = "Repetir última etiqueta"
        Me.BRepetirEtiqueta.Visible = False
        '
        'XtraTabPageGrafico
        '
        Me.XtraTabPageGrafico.Controls.Add(Me.SplitCGrafico)
        Me.XtraTabPageGrafico.Name = "XtraTabPageGrafico"
        Me.XtraTabPageGrafico.Size = New System.Drawing.Size(1279, 594)
        Me.XtraTabPageGrafico.Text = "Gráfico"
        '
        'SplitCGrafico
        '
        Me.SplitCGrafico.Collapsed = True
        Me.SplitCGrafico.CollapsePanel = DevExpress.XtraEditors.SplitCollapsePanel.Panel2
        Me.SplitCGrafico.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitCGrafico.Horizontal = False
        Me.SplitCGrafico.Location = New System.Drawing.Point(0, 0)
        Me.SplitCGrafico.Name = "SplitCGrafico"
        '
        'SplitCGrafico.Panel1
        '
        Me.SplitCGrafico.Panel1.Controls.Add(Me.Pict1)
        Me.SplitCGrafico.Panel1.Text = "Panel1"
        '
        'SplitCGrafico.Panel2
        '
        Me.SplitCGrafico.Panel2.Text = "Panel2"
        Me.SplitCGrafico.Size = New System.Drawing.Size(1279, 594)
        Me.SplitCGrafico.SplitterPosition = 373
        Me.SplitCGrafico.TabIndex = 0
        Me.SplitCGrafico.Text = "SplitContainerControl1"
        '
        'Pict1
        '
        Me.Pict1.BackColor = System.Drawing.Color.White
        Me.Pict1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Pict1.Location = New System.Drawing.Point(0, 0)
        Me.Pict1.Name = "Pict1"
        Me.Pict1.Size = New System.Drawing.Size(1279, 584)
        Me.Pict1.TabIndex = 1
        Me.Pict1.TabStop = False
        '
        'XtraTabPageLogPLC
        '
        Me.XtraTabPageLogPLC.Controls.Add(Me.LLog)
        Me.XtraTabPageLogPLC.Name = "XtraTabPageLogPLC"
        Me.XtraTabPageLogPLC.Padding = New System.Windows.Forms.Padding(4)
        Me.XtraTabPageLogPLC.Size = New System.Drawing.Size(1279, 594)
        Me.XtraTabPageLogPLC.Text = "Log PLC"
        '
        'LLog
        '
        Me.LLog.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LLog.Location = New System.Drawing.Point(4, 4)
        Me.LLog.Name = "LLog"
        Me.LLog.Size = New System.Drawing.Size(1271, 586)
        Me.LLog.TabIndex = 0
        '
        'XtraTabPageSetup
        '
        Me.XtraTabPageSetup.Controls.Add(Me.BLeerPalets)
        Me.XtraTabPageSetup.Controls.Add(Me.GrParametros)
        Me.XtraTabPageSetup.Name = "XtraTabPageSetup"
        Me.XtraTabPageSetup.Size = New System.Drawing.Size(1279, 594)
        Me.XtraTabPageSetup.Text = "Setup"
        '
        'BLeerPalets
        '
        Me.BLeerPalets.Appearance.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Bold)
        Me.BLeerPalets.Appearance.Options.UseFont = True
        Me.BLeerPalets.ImageOptions.ImageToTextAlignment = DevExpress.XtraEditors.ImageAlignToText.LeftCenter
        Me.BLeerPalets.ImageOptions.Location = DevExpress.XtraEditors.ImageLocation.MiddleCenter
        Me.BLeerPalets.Location = New System.Drawing.Point(39, 446)
        Me.BLeerPalets.Name = "BLeerPalets"
        Me.BLeerPalets.Size = New System.Drawing.Size(194, 48)
        Me.BLeerPalets.TabIndex = 16
        Me.BLeerPalets.Text = "Leer palets finales"
        '
        'GrParametros
        '
        Me.GrParametros.Controls.Add(Me.LabelControl27)
        Me.GrParametros.Controls.Add(Me.TTiposTerceroManuales)
        Me.GrParametros.Controls.Add(Me.LabelControl28)
        Me.GrParametros.Controls.Add(Me.LabelControl25)
        Me.GrParametros.Controls.Add(Me.TLineasEncajadoIdCaja)
        Me.GrParametros.Controls.Add(Me.LabelControl26)
        Me.GrParametros.Controls.Add(Me.LabelControl23)
        Me.GrParametros.Controls.Add(Me.TLineaProduccion_2)
        Me.GrParametros.Controls.Add(Me.LabelControl24)
        Me.GrParametros.Controls.Add(Me.LabelControl21)
        Me.GrParametros.Controls.Add(Me.TPaletAutIniEncajado)
        Me.GrParametros.Controls.Add(Me.LabelControl22)
        Me.GrParametros.Controls.Add(Me.LabelControl19)
        Me.GrParametros.Controls.Add(Me.TPlcCajasPuntoID_2)
        Me.GrParametros.Controls.Add(Me.LabelControl20)
        Me.GrParametros.Controls.Add(Me.LabelControl17)
        Me.GrParametros.Controls.Add(Me.TMinimoNumTorresPalet)
        Me.GrParametros.Controls.Add(Me.LabelControl18)
        Me.GrParametros.Controls.Add(Me.LabelControl13)
        Me.GrParametros.Controls.Add(Me.TSincroFinPaletAut)
        Me.GrParametros.Controls.Add(Me.LabelControl14)
        Me.GrParametros.Controls.Add(Me.LabelControl8)
        Me.GrParametros.Controls.Add(Me.TSincroIncrPaletAut)
        Me.GrParametros.Controls.Add(Me.LabelControl12)
        Me.GrParametros.Controls.Add(Me.LabelControl6)
        Me.GrParametros.Controls.Add(Me.TSincroIniPaletAut)
        Me.GrParametros.Controls.Add(Me.LabelControl7)
        Me.GrParametros.Controls.Add(Me.LabelControl4)
        Me.GrParametros.Controls.Add(Me.TMinimoNumCajasPalet)
        Me.GrParametros.Controls.Add(Me.LabelControl3)
        Me.GrParametros.Controls.Add(Me.LabelControl10)
        Me.GrParametros.Controls.Add(Me.TLineaProduccion)
        Me.GrParametros.Controls.Add(Me.LabelControl11)
        Me.GrParametros.Controls.Add(Me.LabelControl9)
        Me.GrParametros.Controls.Add(Me.TPlcCajasPuntoID)
        Me.GrParametros.Controls.Add(Me.LabelControl5)
        Me.GrParametros.Location = New System.Drawing.Point(13, 20)
        Me.GrParametros.Name = "GrParametros"
        Me.GrParametros.Size = New System.Drawing.Size(756, 403)
        Me.GrParametros.TabIndex = 0
        Me.GrParametros.Text = "Parametrización"
        '
        'LabelControl27
        '
        Me.LabelControl27.Location = New System.Drawing.Point(428, 188)
        Me.LabelControl27.Name = "LabelControl27"
        Me.LabelControl27.Size = New System.Drawing.Size(145, 13)
        Me.LabelControl27.TabIndex = 35
        Me.LabelControl27.Text = "Separados por punto y coma ;"
        '
        'TTiposTerceroManuales
        '
        Me.TTiposTerceroManuales.Location = New System.Drawing.Point(137, 185)
        Me.TTiposTerceroManuales.Name = "TTiposTerceroManuales"
        Me.TTiposTerceroManuales.Properties.ReadOnly = True
        Me.TTiposTerceroManuales.Size = New System.Drawing.Size(272, 20)
        Me.TTiposTerceroManuales.TabIndex = 5
        Me.TTiposTerceroManuales.TabStop = False
        '
        'LabelControl28
        '
        Me.LabelControl28.Location = New System.Drawing.Point(27, 188)
        Me.LabelControl28.Name = "LabelControl28"
        Me.LabelControl28.Size = New System.Drawing.Size(107, 13)
        Me.LabelControl28.TabIndex = 34
        Me.LabelControl28.Text = "TiposTerceroManuales"
        '
        'LabelControl25
        '
        Me.LabelControl25.Location = New System.Drawing.Point(428, 164)
        Me.LabelControl25.Name = "LabelControl25"
        Me.LabelControl25.Size = New System.Drawing.Size(145, 13)
        Me.LabelControl25.TabIndex = 32
        Me.LabelControl25.Text = "Separadas por punto y coma ;"
        '
        'TLineasEncajadoIdCaja
        '
        Me.TLineasEncajadoIdCaja.Location = New System.Drawing.Point(137, 161)
        Me.TLineasEncajadoIdCaja.Name = "TLineasEncajadoIdCaja"
        Me.TLineasEncajadoIdCaja.Properties.ReadOnly = True
        Me.TLineasEncajadoIdCaja.Size = New System.Drawing.Size(272, 20)
        Me.TLineasEncajadoIdCaja.TabIndex = 4
        Me.TLineasEncajadoIdCaja.TabStop = False
        '
        'LabelControl26
        '
        Me.LabelControl26.Location = New System.Drawing.Point(27, 164)
        Me.LabelControl26.Name = "LabelControl26"
        Me.LabelControl26.Size = New System.Drawing.Size(106, 13)
        Me.LabelControl26.TabIndex = 30
        Me.LabelControl26.Text = "LineasEncajadoIdCaja"
        '
        'LabelControl23
        '
        Me.LabelControl23.Location = New System.Drawing.Point(428, 131)
        Me.LabelControl23.Name = "LabelControl23"
        Me.LabelControl23.Size = New System.Drawing.Size(145, 13)
        Me.LabelControl23.TabIndex = 29
        Me.LabelControl23.Text = "Separadas por punto y coma ;"
        '
        'TLineaProduccion_2
        '
        Me.TLineaProduccion_2.Location = New System.Drawing.Point(137, 128)
        Me.TLineaProduccion_2.Name = "TLineaProduccion_2"
        Me.TLineaProduccion_2.Properties.ReadOnly = True
        Me.TLineaProduccion_2.Size = New System.Drawing.Size(272, 20)
        Me.TLineaProduccion_2.TabIndex = 3
        Me.TLineaProduccion_2.TabStop = False
        '
        'LabelControl24
        '
        Me.LabelControl24.Location = New System.Drawing.Point(27, 131)
        Me.LabelControl24.Name = "LabelControl24"
        Me.LabelControl24.Size = New System.Drawing.Size(89, 13)
        Me.LabelControl24.TabIndex = 27
        Me.LabelControl24.Text = "LineaProduccion_2"
        '
        'LabelControl21
        '
        Me.LabelControl21.Location = New System.Drawing.Point(428, 352)
        Me.LabelControl21.Name = "LabelControl21"
        Me.LabelControl21.Size = New System.Drawing.Size(205, 13)
        Me.LabelControl21.TabIndex = 26
        Me.LabelControl21.Text = "Al iniciar el PLC inicia las líneas de encajado"
        '
        'TPaletAutIniEncajado
        '
        Me.TPaletAutIniEncajado.Location = New System.Drawing.Point(137, 349)
        Me.TPaletAutIniEncajado.Name = "TPaletAutIniEncajado"
        Me.TPaletAutIniEncajado.Properties.ReadOnly = True
        Me.TPaletAutIniEncajado.Size = New System.Drawing.Size(272, 20)
        Me.TPaletAutIniEncajado.TabIndex = 11
        Me.TPaletAutIniEncajado.TabStop = False
        '
        'LabelControl22
        '
        Me.LabelControl22.Location = New System.Drawing.Point(27, 352)
        Me.LabelControl22.Name = "LabelControl22"
        Me.LabelControl22.Size = New System.Drawing.Size(97, 13)
        Me.LabelControl22.TabIndex = 24
        Me.LabelControl22.Text = "PaletAutIniEncajado"
        '
        'LabelControl19
        '
        Me.LabelControl19.Location = New System.Drawing.Point(428, 108)
        Me.LabelControl19.Name = "LabelControl19"
        Me.LabelControl19.Size = New System.Drawing.Size(310, 13)
        Me.LabelControl19.TabIndex = 23
        Me.LabelControl19.Text = "Valores posibles: ARRE, HAM1, HAM2, VAC1, VAC2, VAC3, NULL"
        '
        'TPlcCajasPuntoID_2
        '
        Me.TPlcCajasPuntoID_2.Location = New System.Drawing.Point(137, 105)
        Me.TPlcCajasPuntoID_2.Name = "TPlcCajasPuntoID_2"
        Me.TPlcCajasPuntoID_2.Properties.ReadOnly = True
        Me.TPlcCajasPuntoID_2.Size = New System.Drawing.Size(272, 20)
        Me.TPlcCajasPuntoID_2.TabIndex = 2
        Me.TPlcCajasPuntoID_2.TabStop = False
        '
        'LabelControl20
        '
        Me.LabelControl20.Location = New System.Drawing.Point(27, 108)
        Me.LabelControl20.Name = "LabelControl20"
        Me.LabelControl20.Size = New System.Drawing.Size(91, 13)
        Me.LabelControl20.TabIndex = 21
        Me.LabelControl20.Text = "PlcCajasPuntoID_2"
        '
        'LabelControl17
        '
        Me.LabelControl17.Location = New System.Drawing.Point(428, 300)
        Me.LabelControl17.Name = "LabelControl17"
        Me.LabelControl17.Size = New System.Drawing.Size(260, 13)
        Me.LabelControl17.TabIndex = 20
        Me.LabelControl17.Text = "Nº mínimo de torres/palet en la generación automática"
        '
        'TMinimoNumTorresPalet
        '
        Me.TMinimoNumTorresPalet.Location = New System.Drawing.Point(137, 297)
        Me.TMinimoNumTorresPalet.Name = "TMinimoNumTorresPalet"
        Me.TMinimoNumTorresPalet.Size = New System.Drawing.Size(272, 20)
        Me.TMinimoNumTorresPalet.TabIndex = 9
        '
        'LabelControl18
        '
        Me.LabelControl18.Location = New System.Drawing.Point(27, 300)
        Me.LabelControl18.Name = "LabelControl18"
        Me.LabelControl18.Size = New System.Drawing.Size(108, 13)
        Me.LabelControl18.TabIndex = 18
        Me.LabelControl18.Text = "MinimoNumTorresPalet"
        '
        'LabelControl13
        '
        Me.LabelControl13.Location = New System.Drawing.Point(428, 274)
        Me.LabelControl13.Name = "LabelControl13"
        Me.LabelControl13.Size = New System.Drawing.Size(136, 13)
        Me.LabelControl13.TabIndex = 17
        Me.LabelControl13.Text = "Sincro para finalizar un palet"
        '
        'TSincroFinPaletAut
        '
        Me.TSincroFinPaletAut.Location = New System.Drawing.Point(137, 271)
        Me.TSincroFinPaletAut.Name = "TSincroFinPaletAut"
        Me.TSincroFinPaletAut.Properties.ReadOnly = True
        Me.TSincroFinPaletAut.Size = New System.Drawing.Size(272, 20)
        Me.TSincroFinPaletAut.TabIndex = 8
        Me.TSincroFinPaletAut.TabStop = False
        '
        'LabelControl14
        '
        Me.LabelControl14.Location = New System.Drawing.Point(27, 274)
        Me.LabelControl14.Name = "LabelControl14"
        Me.LabelControl14.Size = New System.Drawing.Size(84, 13)
        Me.LabelControl14.TabIndex = 15
        Me.LabelControl14.Text = "SincroFinPaletAut"
        '
        'LabelControl8
        '
        Me.LabelControl8.Location = New System.Drawing.Point(428, 248)
        Me.LabelControl8.Name = "LabelControl8"
        Me.LabelControl8.Size = New System.Drawing.Size(156, 13)
        Me.LabelControl8.TabIndex = 14
        Me.LabelControl8.Text = "Sincro para incrementar un palet"
        '
        'TSincroIncrPaletAut
        '
        Me.TSincroIncrPaletAut.Location = New System.Drawing.Point(137, 245)
        Me.TSincroIncrPaletAut.Name = "TSincroIncrPaletAut"
        Me.TSincroIncrPaletAut.Properties.ReadOnly = True
        Me.TSincroIncrPaletAut.Size = New System.Drawing.Size(272, 20)
        Me.TSincroIncrPaletAut.TabIndex = 7
        Me.TSincroIncrPaletAut.TabStop = False
        '
        'LabelControl12
        '
        Me.LabelControl12.Location = New System.Drawing.Point(27, 248)
        Me.LabelControl12.Name = "LabelControl12"
        Me.LabelControl12.Size = New System.Drawing.Size(89, 13)
        Me.LabelControl12.TabIndex = 12
        Me.LabelControl12.Text = "SincroIncrPaletAut"
        '
        'LabelControl6
        '
        Me.LabelControl6.Location = New System.Drawing.Point(428, 222)
        Me.LabelControl6.Name = "LabelControl6"
        Me.LabelControl6.Size = New System.Drawing.Size(126, 13)
        Me.LabelControl6.TabIndex = 11
        Me.LabelControl6.Text = "Sincro para iniciar un palet"
        '
        'TSincroIniPaletAut
        '
        Me.TSincroIniPaletAut.Location = New System.Drawing.Point(137, 219)
        Me.TSincroIniPaletAut.Name = "TSincroIniPaletAut"
        Me.TSincroIniPaletAut.Properties.ReadOnly = True
        Me.TSincroIniPaletAut.Size = New System.Drawing.Size(272, 20)
        Me.TSincroIniPaletAut.TabIndex = 6
        Me.TSincroIniPaletAut.TabStop = False
        '
        'LabelControl7
        '
        Me.LabelControl7.Location = New System.Drawing.Point(27, 222)
        Me.LabelControl7.Name = "LabelControl7"
        Me.LabelControl7.Size = New System.Drawing.Size(82, 13)
        Me.LabelControl7.TabIndex = 9
        Me.LabelControl7.Text = "SincroIniPaletAut"
        '
        'LabelControl4
        '
        Me.LabelControl4.Location = New System.Drawing.Point(428, 326)
        Me.LabelControl4.Name = "LabelControl4"
        Me.LabelControl4.Size = New System.Drawing.Size(256, 13)
        Me.LabelControl4.TabIndex = 8
        Me.LabelControl4.Text = "Nº mínimo de cajas/palet en la generación automática"
        '
        'TMinimoNumCajasPalet
        '
        Me.TMinimoNumCajasPalet.Location = New System.Drawing.Point(137, 323)
        Me.TMinimoNumCajasPalet.Name = "TMinimoNumCajasPalet"
        Me.TMinimoNumCajasPalet.Size = New System.Drawing.Size(272, 20)
        Me.TMinimoNumCajasPalet.TabIndex = 10
        '
        'LabelControl3
        '
        Me.LabelControl3.Location = New System.Drawing.Point(27, 326)
        Me.LabelControl3.Name = "LabelControl3"
        Me.LabelControl3.Size = New System.Drawing.Size(104, 13)
        Me.LabelControl3.TabIndex = 6
        Me.LabelControl3.Text = "MinimoNumCajasPalet"
        '
        'LabelControl10
        '
        Me.LabelControl10.Location = New System.Drawing.Point(428, 75)
        Me.LabelControl10.Name = "LabelControl10"
        Me.LabelControl10.Size = New System.Drawing.Size(145, 13)
        Me.LabelControl10.TabIndex = 5
        Me.LabelControl10.Text = "Separadas por punto y coma ;"
        '
        'TLineaProduccion
        '
        Me.TLineaProduccion.Location = New System.Drawing.Point(137, 72)
        Me.TLineaProduccion.Name = "TLineaProduccion"
        Me.TLineaProduccion.Properties.ReadOnly = True
        Me.TLineaProduccion.Size = New System.Drawing.Size(272, 20)
        Me.TLineaProduccion.TabIndex = 1
        Me.TLineaProduccion.TabStop = False
        '
        'LabelControl11
        '
        Me.LabelControl11.Location = New System.Drawing.Point(27, 75)
        Me.LabelControl11.Name = "LabelControl11"
        Me.LabelControl11.Size = New System.Drawing.Size(77, 13)
        Me.LabelControl11.TabIndex = 3
        Me.LabelControl11.Text = "LineaProduccion"
        '
        'LabelControl9
        '
        Me.LabelControl9.Location = New System.Drawing.Point(428, 52)
        Me.LabelControl9.Name = "LabelControl9"
        Me.LabelControl9.Size = New System.Drawing.Size(310, 13)
        Me.LabelControl9.TabIndex = 2
        Me.LabelControl9.Text = "Valores posibles: ARRE, HAM1, HAM2, VAC1, VAC2, VAC3, NULL"
        '
        'TPlcCajasPuntoID
        '
        Me.TPlcCajasPuntoID.Location = New System.Drawing.Point(137, 49)
        Me.TPlcCajasPuntoID.Name = "TPlcCajasPuntoID"
        Me.TPlcCajasPuntoID.Properties.ReadOnly = True
        Me.TPlcCajasPuntoID.Size = New System.Drawing.Size(272, 20)
        Me.TPlcCajasPuntoID.TabIndex = 0
        Me.TPlcCajasPuntoID.TabStop = False
        '
        'LabelControl5
        '
        Me.LabelControl5.Location = New System.Drawing.Point(27, 52)
        Me.LabelControl5.Name = "LabelControl5"
        Me.LabelControl5.Size = New System.Drawing.Size(79, 13)
        Me.LabelControl5.TabIndex = 0
        Me.LabelControl5.Text = "PlcCajasPuntoID"
        '
        'FrmPaletizadoAutomatico
        '
        Me.Appearance.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Appearance.Options.UseForeColor = True
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1281, 739)
        Me.Controls.Add(Me.XtraTabC)
        Me.Controls.Add(Me.PanelControl1)
        Me.Controls.Add(Me.PanelTop)
        Me.KeyPreview = True
        Me.MinimizeBox = False
        Me.Name = "FrmPaletizadoAutomatico"
        Me.Text = "Palets"
        CType(Me.PanelTop, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelTop.ResumeLayout(False)
        Me.PanelTop.PerformLayout()
        CType(Me.TFecha.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PanelControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelControl1.ResumeLayout(False)
        Me.PanelControl1.PerformLayout()
        CType(Me.XtraTabC, System.ComponentModel.ISupportInitialize).EndInit()
        Me.XtraTabC.ResumeLayout(False)
        Me.XtraTabPageEncajado.ResumeLayout(False)
        CType(Me.PanelEncajado, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelEncajado.ResumeLayout(False)
        CType(Me.PanelOt, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelOt.ResumeLayout(False)
        CType(Me.PanelControl4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelControl4.ResumeLayout(False)
        CType(Me.GridPalets, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PanelControl3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelControl3.ResumeLayout(False)
        Me.PanelControl3.PerformLayout()
        CType(Me.ChVerPlataforma.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ChAgrupado.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ChSoloOtActual.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PanelOtTop, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelOtTop.ResumeLayout(False)
        Me.PanelOtTop.PerformLayout()
        CType(Me.CoModoGeneracionPalets.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CoOT.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PanelLote, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelLote.ResumeLayout(False)
        Me.PanelLote.PerformLayout()
        CType(Me.ChConfirmarLoteAlGrabar.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TFechaEnvase.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TLote.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.XtraTabPageOT.ResumeLayout(False)
        CType(Me.SplitC.Panel1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitC.Panel1.ResumeLayout(False)
        CType(Me.SplitC.Panel2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitC.Panel2.ResumeLayout(False)
        CType(Me.SplitC, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitC.ResumeLayout(False)
        CType(Me.GridOts, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PanelTopOrdenes, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelTopOrdenes.ResumeLayout(False)
        CType(Me.GridDetalle, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PanelControl2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelControl2.ResumeLayout(False)
        Me.PanelControl2.PerformLayout()
        Me.XtraTabPageGrafico.ResumeLayout(False)
        CType(Me.SplitCGrafico.Panel1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitCGrafico.Panel1.ResumeLayout(False)
        CType(Me.SplitCGrafico.Panel2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SplitCGrafico, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitCGrafico.ResumeLayout(False)
        CType(Me.Pict1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.XtraTabPageLogPLC.ResumeLayout(False)
        CType(Me.LLog, System.ComponentModel.ISupportInitialize).EndInit()
        Me.XtraTabPageSetup.ResumeLayout(False)
        CType(Me.GrParametros, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GrParametros.ResumeLayout(False)
        Me.GrParametros.PerformLayout()
        CType(Me.TTiposTerceroManuales.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TLineasEncajadoIdCaja.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TLineaProduccion_2.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TPaletAutIniEncajado.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TPlcCajasPuntoID_2.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TMinimoNumTorresPalet.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TSincroFinPaletAut.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TSincroIncrPaletAut.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TSincroIniPaletAut.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TMinimoNumCajasPalet.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TLineaProduccion.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TPlcCajasPuntoID.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class

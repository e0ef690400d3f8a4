Partial Class FEntradaTransformacion
    Inherits DevExpress.XtraEditors.XtraForm

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FEntradaTransformacion))
        Me.PanelTop = New DevExpress.XtraEditors.PanelControl()
        Me.LZona = New DevExpress.XtraEditors.LabelControl()
        Me.BCerrar = New DevExpress.XtraEditors.SimpleButton()
        Me.XtraTabC = New DevExpress.XtraTab.XtraTabControl()
        Me.XtraTabPageRegistro = New DevExpress.XtraTab.XtraTabPage()
        Me.PanelControl1 = New DevExpress.XtraEditors.PanelControl()
        Me.LIdLoteDestino = New DevExpress.XtraEditors.LabelControl()
        Me.LNrsDes = New DevExpress.XtraEditors.LabelControl()
        Me.LNrsMat = New DevExpress.XtraEditors.LabelControl()
        Me.LFechaMat = New DevExpress.XtraEditors.LabelControl()
        Me.LPaisDes = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl23 = New DevExpress.XtraEditors.LabelControl()
        Me.LPaisMat = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl22 = New DevExpress.XtraEditors.LabelControl()
        Me.LPaisCri = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl21 = New DevExpress.XtraEditors.LabelControl()
        Me.LLoteOrigen = New DevExpress.XtraEditors.LabelControl()
        Me.LFechaDes = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl11 = New DevExpress.XtraEditors.LabelControl()
        Me.LPaisOri = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl20 = New DevExpress.XtraEditors.LabelControl()
        Me.LSerieDestino = New DevExpress.XtraEditors.LabelControl()
        Me.LCodPersonal = New DevExpress.XtraEditors.LabelControl()
        Me.LLEquipo = New DevExpress.XtraEditors.LabelControl()
        Me.LLoteDestino = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl8 = New DevExpress.XtraEditors.LabelControl()
        Me.LLLote = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl16 = New DevExpress.XtraEditors.LabelControl()
        Me.PanelDatosId = New DevExpress.XtraEditors.PanelControl()
        Me.LDiasVacio = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl17 = New DevExpress.XtraEditors.LabelControl()
        Me.LTara = New DevExpress.XtraEditors.LabelControl()
        Me.LBruto = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl15 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl14 = New DevExpress.XtraEditors.LabelControl()
        Me.LDiasMaduracion = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl10 = New DevExpress.XtraEditors.LabelControl()
        Me.LFechaCaducidad = New DevExpress.XtraEditors.LabelControl()
        Me.LLFechaCaducidad = New DevExpress.XtraEditors.LabelControl()
        Me.LNeto = New DevExpress.XtraEditors.LabelControl()
        Me.LNombreArticulo = New DevExpress.XtraEditors.LabelControl()
        Me.LCodArticulo = New DevExpress.XtraEditors.LabelControl()
        Me.LId = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl3 = New DevExpress.XtraEditors.LabelControl()
        Me.LLCodArticulo = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl1 = New DevExpress.XtraEditors.LabelControl()
        Me.LLDatosMP = New DevExpress.XtraEditors.LabelControl()
        Me.PanelId = New DevExpress.XtraEditors.PanelControl()
        Me.LInfoOK = New DevExpress.XtraEditors.LabelControl()
        Me.TId = New DevExpress.XtraEditors.TextEdit()
        Me.LLId = New DevExpress.XtraEditors.LabelControl()
        Me.PanelInfo = New DevExpress.XtraEditors.PanelControl()
        Me.XtraTabPageRegistroNat = New DevExpress.XtraTab.XtraTabPage()
        Me.PanelLoteNat = New DevExpress.XtraEditors.PanelControl()
        Me.BForzarLoteNat = New DevExpress.XtraEditors.SimpleButton()
        Me.LIdLoteDestinoNat = New DevExpress.XtraEditors.LabelControl()
        Me.LNrsDesNat = New DevExpress.XtraEditors.LabelControl()
        Me.LNrsMatNat = New DevExpress.XtraEditors.LabelControl()
        Me.LFechaMatNat = New DevExpress.XtraEditors.LabelControl()
        Me.LPaisDesNat = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl45 = New DevExpress.XtraEditors.LabelControl()
        Me.LPaisMatNat = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl47 = New DevExpress.XtraEditors.LabelControl()
        Me.LPaisCriNat = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl49 = New DevExpress.XtraEditors.LabelControl()
        Me.LLoteOrigenNat = New DevExpress.XtraEditors.LabelControl()
        Me.LFechaDesNat = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl52 = New DevExpress.XtraEditors.LabelControl()
        Me.LPaisOriNat = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl54 = New DevExpress.XtraEditors.LabelControl()
        Me.LCodPersonalNat = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl58 = New DevExpress.XtraEditors.LabelControl()
        Me.LLoteDestinoNat = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl60 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl61 = New DevExpress.XtraEditors.LabelControl()
        Me.PanelDatosIdNat = New DevExpress.XtraEditors.PanelControl()
        Me.SplitContainerDatosIdNat = New DevExpress.XtraEditors.SplitContainerControl()
        Me.PanelDatosMixNat = New DevExpress.XtraEditors.PanelControl()
        Me.LTaraNat = New DevExpress.XtraEditors.LabelControl()
        Me.LBrutoNat = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl32 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl33 = New DevExpress.XtraEditors.LabelControl()
        Me.LFechaCaducidadNat = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl37 = New DevExpress.XtraEditors.LabelControl()
        Me.LNetoNat = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl39 = New DevExpress.XtraEditors.LabelControl()
        Me.LNombreArticuloNat = New DevExpress.XtraEditors.LabelControl()
        Me.LCodArticuloNat = New DevExpress.XtraEditors.LabelControl()
        Me.LIdNat = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl25 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl26 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl27 = New DevExpress.XtraEditors.LabelControl()
        Me.PanelDatosEspeciasNat = New DevExpress.XtraEditors.PanelControl()
        Me.LTaraEsp = New DevExpress.XtraEditors.LabelControl()
        Me.LBrutoEsp = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl66 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl67 = New DevExpress.XtraEditors.LabelControl()
        Me.LFechaCaducidadEsp = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl71 = New DevExpress.XtraEditors.LabelControl()
        Me.LNetoEsp = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl73 = New DevExpress.XtraEditors.LabelControl()
        Me.LNombreArticuloEsp = New DevExpress.XtraEditors.LabelControl()
        Me.LCodArticuloEsp = New DevExpress.XtraEditors.LabelControl()
        Me.LIdEsp = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl77 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl78 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl79 = New DevExpress.XtraEditors.LabelControl()
        Me.PaneldNat = New DevExpress.XtraEditors.PanelControl()
        Me.BDarEntradaNat = New DevExpress.XtraEditors.SimpleButton()
        Me.LInfoOKNat = New DevExpress.XtraEditors.LabelControl()
        Me.TIdNat = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl7 = New DevExpress.XtraEditors.LabelControl()
        Me.XtraTabPageLotes = New DevExpress.XtraTab.XtraTabPage()
        Me.GridLotes = New DevExpress.XtraGrid.GridControl()
        Me.GridView2 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.PanelControl3 = New DevExpress.XtraEditors.PanelControl()
        Me.BRehacerListaLotes = New DevExpress.XtraEditors.SimpleButton()
        Me.XtraTabPageLog = New DevExpress.XtraTab.XtraTabPage()
        Me.GridLog = New DevExpress.XtraGrid.GridControl()
        Me.GridView9 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.PanelLogTop = New DevExpress.XtraEditors.PanelControl()
        Me.BDevolverCajas = New DevExpress.XtraEditors.SimpleButton()
        Me.BDeasignarTodo = New DevExpress.XtraEditors.SimpleButton()
        Me.BRefrescarLog = New DevExpress.XtraEditors.SimpleButton()
        Me.BLogMermas = New DevExpress.XtraEditors.SimpleButton()
        Me.BLogDevolver = New DevExpress.XtraEditors.SimpleButton()
        Me.LabelControl12 = New DevExpress.XtraEditors.LabelControl()
        Me.TBuscarSSCC = New DevExpress.XtraEditors.TextEdit()
        Me.XtraTabPageLogMermas = New DevExpress.XtraTab.XtraTabPage()
        Me.GridMermas = New DevExpress.XtraGrid.GridControl()
        Me.GridView1 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.PanelControl2 = New DevExpress.XtraEditors.PanelControl()
        Me.BBorrarRegistroMerma = New DevExpress.XtraEditors.SimpleButton()
        Me.BRehacerLogMermas = New DevExpress.XtraEditors.SimpleButton()
        Me.PanelLineas = New DevExpress.XtraEditors.PanelControl()
        Me.PanelLineaProd_1 = New DevExpress.XtraEditors.PanelControl()
        Me.LOT_1 = New DevExpress.XtraEditors.LabelControl()
        Me.BLineaProd_1 = New DevExpress.XtraEditors.CheckButton()
        Me.PanelLineaActual = New DevExpress.XtraEditors.PanelControl()
        Me.ChVerOtsFinalizadas = New DevExpress.XtraEditors.CheckEdit()
        Me.LkgFaltan = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl18 = New DevExpress.XtraEditors.LabelControl()
        Me.LkgConsumidos = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl2 = New DevExpress.XtraEditors.LabelControl()
        Me.LOP = New DevExpress.XtraEditors.LabelControl()
        Me.LOT = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl6 = New DevExpress.XtraEditors.LabelControl()
        Me.BCambiarOT = New DevExpress.XtraEditors.SimpleButton()
        Me.LNombreArticuloLinea = New DevExpress.XtraEditors.LabelControl()
        Me.LCodArticuloLinea = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl13 = New DevExpress.XtraEditors.LabelControl()
        Me.LLineaActual = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl5 = New DevExpress.XtraEditors.LabelControl()
        Me.TimerOK = New System.Windows.Forms.Timer(Me.components)
        Me.BOtrasEntradas = New DevExpress.XtraEditors.SimpleButton()
        CType(Me.PanelTop, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelTop.SuspendLayout()
        CType(Me.XtraTabC, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.XtraTabC.SuspendLayout()
        Me.XtraTabPageRegistro.SuspendLayout()
        CType(Me.PanelControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelControl1.SuspendLayout()
        CType(Me.PanelDatosId, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelDatosId.SuspendLayout()
        CType(Me.PanelId, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelId.SuspendLayout()
        CType(Me.TId.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PanelInfo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.XtraTabPageRegistroNat.SuspendLayout()
        CType(Me.PanelLoteNat, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelLoteNat.SuspendLayout()
        CType(Me.PanelDatosIdNat, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelDatosIdNat.SuspendLayout()
        CType(Me.SplitContainerDatosIdNat, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SplitContainerDatosIdNat.Panel1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainerDatosIdNat.Panel1.SuspendLayout()
        CType(Me.SplitContainerDatosIdNat.Panel2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainerDatosIdNat.Panel2.SuspendLayout()
        Me.SplitContainerDatosIdNat.SuspendLayout()
        CType(Me.PanelDatosMixNat, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelDatosMixNat.SuspendLayout()
        CType(Me.PanelDatosEspeciasNat, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelDatosEspeciasNat.SuspendLayout()
        CType(Me.PaneldNat, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PaneldNat.SuspendLayout()
        CType(Me.TIdNat.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.XtraTabPageLotes.SuspendLayout()
        CType(Me.GridLotes, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PanelControl3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelControl3.SuspendLayout()
        Me.XtraTabPageLog.SuspendLayout()
        CType(Me.GridLog, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PanelLogTop, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelLogTop.SuspendLayout()
        CType(Me.TBuscarSSCC.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.XtraTabPageLogMermas.SuspendLayout()
        CType(Me.GridMermas, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PanelControl2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelControl2.SuspendLayout()
        CType(Me.PanelLineas, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelLineas.SuspendLayout()
        CType(Me.PanelLineaProd_1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelLineaProd_1.SuspendLayout()
        CType(Me.PanelLineaActual, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelLineaActual.SuspendLayout()
        CType(Me.ChVerOtsFinalizadas.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PanelTop
        '
        Me.PanelTop.Controls.Add(Me.LZona)
        Me.PanelTop.Controls.Add(Me.BCerrar)
        Me.PanelTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelTop.Location = New System.Drawing.Point(3, 3)
        Me.PanelTop.Name = "PanelTop"
        Me.PanelTop.Size = New System.Drawing.Size(1234, 71)
        Me.PanelTop.TabIndex = 0
        '
        'LZona
        '
        Me.LZona.Appearance.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.LZona.Appearance.Options.UseFont = True
        Me.LZona.Location = New System.Drawing.Point(17, 24)
        Me.LZona.Name = "LZona"
        Me.LZona.Size = New System.Drawing.Size(46, 19)
        Me.LZona.TabIndex = 2
        Me.LZona.Text = "ZONA"
        '
        'BCerrar
        '
        Me.BCerrar.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BCerrar.Appearance.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Bold)
        Me.BCerrar.Appearance.Options.UseFont = True
        Me.BCerrar.ImageOptions.Image = CType(resources.GetObject("BCerrar.ImageOptions.Image"), System.Drawing.Image)
        Me.BCerrar.Location = New System.Drawing.Point(1045, 12)
        Me.BCerrar.Name = "BCerrar"
        Me.BCerrar.Size = New System.Drawing.Size(177, 48)
        Me.BCerrar.TabIndex = 0
        Me.BCerrar.Text = "(F11)  CERRAR"
        '
        'XtraTabC
        '
        Me.XtraTabC.AppearancePage.Header.Font = New System.Drawing.Font("Tahoma", 10.0!)
        Me.XtraTabC.AppearancePage.Header.Options.UseFont = True
        Me.XtraTabC.AppearancePage.HeaderActive.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.XtraTabC.AppearancePage.HeaderActive.Options.UseFont = True
        Me.XtraTabC.Dock = System.Windows.Forms.DockStyle.Fill
        Me.XtraTabC.Location = New System.Drawing.Point(3, 258)
        Me.XtraTabC.Name = "XtraTabC"
        Me.XtraTabC.SelectedTabPage = Me.XtraTabPageRegistro
        Me.XtraTabC.Size = New System.Drawing.Size(1234, 535)
        Me.XtraTabC.TabIndex = 4
        Me.XtraTabC.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.XtraTabPageRegistro, Me.XtraTabPageRegistroNat, Me.XtraTabPageLotes, Me.XtraTabPageLog, Me.XtraTabPageLogMermas})
        '
        'XtraTabPageRegistro
        '
        Me.XtraTabPageRegistro.Controls.Add(Me.PanelControl1)
        Me.XtraTabPageRegistro.Controls.Add(Me.PanelDatosId)
        Me.XtraTabPageRegistro.Controls.Add(Me.PanelId)
        Me.XtraTabPageRegistro.Controls.Add(Me.PanelInfo)
        Me.XtraTabPageRegistro.Name = "XtraTabPageRegistro"
        Me.XtraTabPageRegistro.Padding = New System.Windows.Forms.Padding(3)
        Me.XtraTabPageRegistro.Size = New System.Drawing.Size(1232, 507)
        Me.XtraTabPageRegistro.Text = "REGISTRO DE DATOS"
        '
        'PanelControl1
        '
        Me.PanelControl1.Controls.Add(Me.LIdLoteDestino)
        Me.PanelControl1.Controls.Add(Me.LNrsDes)
        Me.PanelControl1.Controls.Add(Me.LNrsMat)
        Me.PanelControl1.Controls.Add(Me.LFechaMat)
        Me.PanelControl1.Controls.Add(Me.LPaisDes)
        Me.PanelControl1.Controls.Add(Me.LabelControl23)
        Me.PanelControl1.Controls.Add(Me.LPaisMat)
        Me.PanelControl1.Controls.Add(Me.LabelControl22)
        Me.PanelControl1.Controls.Add(Me.LPaisCri)
        Me.PanelControl1.Controls.Add(Me.LabelControl21)
        Me.PanelControl1.Controls.Add(Me.LLoteOrigen)
        Me.PanelControl1.Controls.Add(Me.LFechaDes)
        Me.PanelControl1.Controls.Add(Me.LabelControl11)
        Me.PanelControl1.Controls.Add(Me.LPaisOri)
        Me.PanelControl1.Controls.Add(Me.LabelControl20)
        Me.PanelControl1.Controls.Add(Me.LSerieDestino)
        Me.PanelControl1.Controls.Add(Me.LCodPersonal)
        Me.PanelControl1.Controls.Add(Me.LLEquipo)
        Me.PanelControl1.Controls.Add(Me.LLoteDestino)
        Me.PanelControl1.Controls.Add(Me.LabelControl8)
        Me.PanelControl1.Controls.Add(Me.LLLote)
        Me.PanelControl1.Controls.Add(Me.LabelControl16)
        Me.PanelControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelControl1.Location = New System.Drawing.Point(3, 259)
        Me.PanelControl1.Name = "PanelControl1"
        Me.PanelControl1.Size = New System.Drawing.Size(1226, 202)
        Me.PanelControl1.TabIndex = 8
        '
        'LIdLoteDestino
        '
        Me.LIdLoteDestino.Appearance.Font = New System.Drawing.Font("Tahoma", 10.0!)
        Me.LIdLoteDestino.Appearance.Options.UseFont = True
        Me.LIdLoteDestino.Location = New System.Drawing.Point(5, 26)
        Me.LIdLoteDestino.Name = "LIdLoteDestino"
        Me.LIdLoteDestino.Size = New System.Drawing.Size(12, 16)
        Me.LIdLoteDestino.TabIndex = 24
        Me.LIdLoteDestino.Text = "..."
        '
        'LNrsDes
        '
        Me.LNrsDes.Appearance.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.LNrsDes.Appearance.Options.UseFont = True
        Me.LNrsDes.Location = New System.Drawing.Point(434, 165)
        Me.LNrsDes.Name = "LNrsDes"
        Me.LNrsDes.Size = New System.Drawing.Size(113, 19)
        Me.LNrsDes.TabIndex = 28
        Me.LNrsDes.Text = "ES-10.0000/V"
        '
        'LNrsMat
        '
        Me.LNrsMat.Appearance.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.LNrsMat.Appearance.Options.UseFont = True
        Me.LNrsMat.Location = New System.Drawing.Point(434, 139)
        Me.LNrsMat.Name = "LNrsMat"
        Me.LNrsMat.Size = New System.Drawing.Size(113, 19)
        Me.LNrsMat.TabIndex = 27
        Me.LNrsMat.Text = "ES-10.0000/V"
        '
        'LFechaMat
        '
        Me.LFechaMat.Appearance.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.LFechaMat.Appearance.Options.UseFont = True
        Me.LFechaMat.Location = New System.Drawing.Point(317, 139)
        Me.LFechaMat.Name = "LFechaMat"
        Me.LFechaMat.Size = New System.Drawing.Size(98, 19)
        Me.LFechaMat.TabIndex = 25
        Me.LFechaMat.Text = "01/01/2000"
        '
        'LPaisDes
        '
        Me.LPaisDes.Appearance.Font = New System.Drawing.Font("Tahoma", 15.0!, System.Drawing.FontStyle.Bold)
        Me.LPaisDes.Appearance.ForeColor = System.Drawing.Color.Blue
        Me.LPaisDes.Appearance.Options.UseFont = True
        Me.LPaisDes.Appearance.Options.UseForeColor = True
        Me.LPaisDes.Location = New System.Drawing.Point(245, 161)
        Me.LPaisDes.Name = "LPaisDes"
        Me.LPaisDes.Size = New System.Drawing.Size(38, 24)
        Me.LPaisDes.TabIndex = 18
        Me.LPaisDes.Text = "ESP"
        '
        'LabelControl23
        '
        Me.LabelControl23.Appearance.Font = New System.Drawing.Font("Tahoma", 10.0!)
        Me.LabelControl23.Appearance.Options.UseFont = True
        Me.LabelControl23.Location = New System.Drawing.Point(144, 166)
        Me.LabelControl23.Name = "LabelControl23"
        Me.LabelControl23.Size = New System.Drawing.Size(56, 16)
        Me.LabelControl23.TabIndex = 17
        Me.LabelControl23.Text = "DESPIECE"
        '
        'LPaisMat
        '
        Me.LPaisMat.Appearance.Font = New System.Drawing.Font("Tahoma", 15.0!, System.Drawing.FontStyle.Bold)
        Me.LPaisMat.Appearance.ForeColor = System.Drawing.Color.Blue
        Me.LPaisMat.Appearance.Options.UseFont = True
        Me.LPaisMat.Appearance.Options.UseForeColor = True
        Me.LPaisMat.Location = New System.Drawing.Point(245, 137)
        Me.LPaisMat.Name = "LPaisMat"
        Me.LPaisMat.Size = New System.Drawing.Size(38, 24)
        Me.LPaisMat.TabIndex = 16
        Me.LPaisMat.Text = "ESP"
        '
        'LabelControl22
        '
        Me.LabelControl22.Appearance.Font = New System.Drawing.Font("Tahoma", 10.0!)
        Me.LabelControl22.Appearance.Options.UseFont = True
        Me.LabelControl22.Location = New System.Drawing.Point(144, 142)
        Me.LabelControl22.Name = "LabelControl22"
        Me.LabelControl22.Size = New System.Drawing.Size(68, 16)
        Me.LabelControl22.TabIndex = 15
        Me.LabelControl22.Text = "SACRIFICIO"
        '
        'LPaisCri
        '
        Me.LPaisCri.Appearance.Font = New System.Drawing.Font("Tahoma", 15.0!, System.Drawing.FontStyle.Bold)
        Me.LPaisCri.Appearance.ForeColor = System.Drawing.Color.Blue
        Me.LPaisCri.Appearance.Options.UseFont = True
        Me.LPaisCri.Appearance.Options.UseForeColor = True
        Me.LPaisCri.Location = New System.Drawing.Point(245, 111)
        Me.LPaisCri.Name = "LPaisCri"
        Me.LPaisCri.Size = New System.Drawing.Size(38, 24)
        Me.LPaisCri.TabIndex = 14
        Me.LPaisCri.Text = "ESP"
        '
        'LabelControl21
        '
        Me.LabelControl21.Appearance.Font = New System.Drawing.Font("Tahoma", 10.0!)
        Me.LabelControl21.Appearance.Options.UseFont = True
        Me.LabelControl21.Location = New System.Drawing.Point(144, 116)
        Me.LabelControl21.Name = "LabelControl21"
        Me.LabelControl21.Size = New System.Drawing.Size(82, 16)
        Me.LabelControl21.TabIndex = 13
        Me.LabelControl21.Text = "PAIS CRIANZA"
        '
        'LLoteOrigen
        '
        Me.LLoteOrigen.Appearance.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.LLoteOrigen.Appearance.Options.UseFont = True
        Me.LLoteOrigen.Location = New System.Drawing.Point(245, 3)
        Me.LLoteOrigen.Name = "LLoteOrigen"
        Me.LLoteOrigen.Size = New System.Drawing.Size(60, 19)
        Me.LLoteOrigen.TabIndex = 10
        Me.LLoteOrigen.Text = "888888"
        '
        'LFechaDes
        '
        Me.LFechaDes.Appearance.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.LFechaDes.Appearance.Options.UseFont = True
        Me.LFechaDes.Location = New System.Drawing.Point(317, 165)
        Me.LFechaDes.Name = "LFechaDes"
        Me.LFechaDes.Size = New System.Drawing.Size(98, 19)
        Me.LFechaDes.TabIndex = 9
        Me.LFechaDes.Text = "01/01/2000"
        '
        'LabelControl11
        '
        Me.LabelControl11.Appearance.Font = New System.Drawing.Font("Tahoma", 10.0!)
        Me.LabelControl11.Appearance.Options.UseFont = True
        Me.LabelControl11.Location = New System.Drawing.Point(144, 6)
        Me.LabelControl11.Name = "LabelControl11"
        Me.LabelControl11.Size = New System.Drawing.Size(78, 16)
        Me.LabelControl11.TabIndex = 11
        Me.LabelControl11.Text = "LOTE ORIGEN"
        '
        'LPaisOri
        '
        Me.LPaisOri.Appearance.Font = New System.Drawing.Font("Tahoma", 30.0!, System.Drawing.FontStyle.Bold)
        Me.LPaisOri.Appearance.ForeColor = System.Drawing.Color.Blue
        Me.LPaisOri.Appearance.Options.UseFont = True
        Me.LPaisOri.Appearance.Options.UseForeColor = True
        Me.LPaisOri.Location = New System.Drawing.Point(245, 61)
        Me.LPaisOri.Name = "LPaisOri"
        Me.LPaisOri.Size = New System.Drawing.Size(76, 48)
        Me.LPaisOri.TabIndex = 12
        Me.LPaisOri.Text = "ESP"
        '
        'LabelControl20
        '
        Me.LabelControl20.Appearance.Font = New System.Drawing.Font("Tahoma", 10.0!)
        Me.LabelControl20.Appearance.Options.UseFont = True
        Me.LabelControl20.Location = New System.Drawing.Point(144, 79)
        Me.LabelControl20.Name = "LabelControl20"
        Me.LabelControl20.Size = New System.Drawing.Size(75, 16)
        Me.LabelControl20.TabIndex = 11
        Me.LabelControl20.Text = "PAIS ORIGEN"
        '
        'LSerieDestino
        '
        Me.LSerieDestino.Appearance.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.LSerieDestino.Appearance.Options.UseFont = True
        Me.LSerieDestino.Location = New System.Drawing.Point(699, 10)
        Me.LSerieDestino.Name = "LSerieDestino"
        Me.LSerieDestino.Size = New System.Drawing.Size(15, 19)
        Me.LSerieDestino.TabIndex = 10
        Me.LSerieDestino.Text = "..."
        '
        'LCodPersonal
        '
        Me.LCodPersonal.Appearance.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.LCodPersonal.Appearance.Options.UseFont = True
        Me.LCodPersonal.Location = New System.Drawing.Point(970, 10)
        Me.LCodPersonal.Name = "LCodPersonal"
        Me.LCodPersonal.Size = New System.Drawing.Size(31, 19)
        Me.LCodPersonal.TabIndex = 8
        Me.LCodPersonal.Text = "T01"
        '
        'LLEquipo
        '
        Me.LLEquipo.Appearance.Font = New System.Drawing.Font("Tahoma", 10.0!)
        Me.LLEquipo.Appearance.Options.UseFont = True
        Me.LLEquipo.Location = New System.Drawing.Point(830, 13)
        Me.LLEquipo.Name = "LLEquipo"
        Me.LLEquipo.Size = New System.Drawing.Size(120, 16)
        Me.LLEquipo.TabIndex = 7
        Me.LLEquipo.Text = "EQUIPO DE TRABAJO"
        '
        'LLoteDestino
        '
        Me.LLoteDestino.Appearance.Font = New System.Drawing.Font("Tahoma", 30.0!, System.Drawing.FontStyle.Bold)
        Me.LLoteDestino.Appearance.ForeColor = System.Drawing.Color.Blue
        Me.LLoteDestino.Appearance.Options.UseFont = True
        Me.LLoteDestino.Appearance.Options.UseForeColor = True
        Me.LLoteDestino.Location = New System.Drawing.Point(245, 21)
        Me.LLoteDestino.Name = "LLoteDestino"
        Me.LLoteDestino.Size = New System.Drawing.Size(75, 48)
        Me.LLoteDestino.TabIndex = 6
        Me.LLoteDestino.Text = "902"
        '
        'LabelControl8
        '
        Me.LabelControl8.Appearance.Font = New System.Drawing.Font("Tahoma", 10.0!)
        Me.LabelControl8.Appearance.Options.UseFont = True
        Me.LabelControl8.Location = New System.Drawing.Point(144, 39)
        Me.LabelControl8.Name = "LabelControl8"
        Me.LabelControl8.Size = New System.Drawing.Size(86, 16)
        Me.LabelControl8.TabIndex = 5
        Me.LabelControl8.Text = "LOTE DESTINO"
        '
        'LLLote
        '
        Me.LLLote.Appearance.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.LLLote.Appearance.Options.UseFont = True
        Me.LLLote.Location = New System.Drawing.Point(6, 6)
        Me.LLLote.Name = "LLLote"
        Me.LLLote.Size = New System.Drawing.Size(114, 19)
        Me.LLLote.TabIndex = 1
        Me.LLLote.Text = "LOTE ACTUAL"
        '
        'LabelControl16
        '
        Me.LabelControl16.Appearance.Font = New System.Drawing.Font("Tahoma", 10.0!)
        Me.LabelControl16.Appearance.Options.UseFont = True
        Me.LabelControl16.Location = New System.Drawing.Point(598, 13)
        Me.LabelControl16.Name = "LabelControl16"
        Me.LabelControl16.Size = New System.Drawing.Size(90, 16)
        Me.LabelControl16.TabIndex = 9
        Me.LabelControl16.Text = "SERIE DESTINO"
        '
        'PanelDatosId
        '
        Me.PanelDatosId.Controls.Add(Me.LDiasVacio)
        Me.PanelDatosId.Controls.Add(Me.LabelControl17)
        Me.PanelDatosId.Controls.Add(Me.LTara)
        Me.PanelDatosId.Controls.Add(Me.LBruto)
        Me.PanelDatosId.Controls.Add(Me.LabelControl15)
        Me.PanelDatosId.Controls.Add(Me.LabelControl14)
        Me.PanelDatosId.Controls.Add(Me.LDiasMaduracion)
        Me.PanelDatosId.Controls.Add(Me.LabelControl10)
        Me.PanelDatosId.Controls.Add(Me.LFechaCaducidad)
        Me.PanelDatosId.Controls.Add(Me.LLFechaCaducidad)
        Me.PanelDatosId.Controls.Add(Me.LNeto)
        Me.PanelDatosId.Controls.Add(Me.LNombreArticulo)
        Me.PanelDatosId.Controls.Add(Me.LCodArticulo)
        Me.PanelDatosId.Controls.Add(Me.LId)
        Me.PanelDatosId.Controls.Add(Me.LabelControl3)
        Me.PanelDatosId.Controls.Add(Me.LLCodArticulo)
        Me.PanelDatosId.Controls.Add(Me.LabelControl1)
        Me.PanelDatosId.Controls.Add(Me.LLDatosMP)
        Me.PanelDatosId.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelDatosId.Location = New System.Drawing.Point(3, 63)
        Me.PanelDatosId.Name = "PanelDatosId"
        Me.PanelDatosId.Size = New System.Drawing.Size(1226, 196)
        Me.PanelDatosId.TabIndex = 7
        '
        'LDiasVacio
        '
        Me.LDiasVacio.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LDiasVacio.Appearance.Font = New System.Drawing.Font("Tahoma", 30.0!, System.Drawing.FontStyle.Bold)
        Me.LDiasVacio.Appearance.Options.UseFont = True
        Me.LDiasVacio.Location = New System.Drawing.Point(1107, 110)
        Me.LDiasVacio.Name = "LDiasVacio"
        Me.LDiasVacio.Size = New System.Drawing.Size(50, 48)
        Me.LDiasVacio.TabIndex = 23
        Me.LDiasVacio.Text = "12"
        '
        'LabelControl17
        '
        Me.LabelControl17.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelControl17.Appearance.Font = New System.Drawing.Font("Tahoma", 10.0!)
        Me.LabelControl17.Appearance.Options.UseFont = True
        Me.LabelControl17.Location = New System.Drawing.Point(967, 126)
        Me.LabelControl17.Name = "LabelControl17"
        Me.LabelControl17.Size = New System.Drawing.Size(69, 16)
        Me.LabelControl17.TabIndex = 22
        Me.LabelControl17.Text = "DÍAS VACÍO"
        '
        'LTara
        '
        Me.LTara.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LTara.Appearance.Font = New System.Drawing.Font("Tahoma", 10.0!)
        Me.LTara.Appearance.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.LTara.Appearance.Options.UseFont = True
        Me.LTara.Appearance.Options.UseForeColor = True
        Me.LTara.Location = New System.Drawing.Point(1132, 9)
        Me.LTara.Name = "LTara"
        Me.LTara.Size = New System.Drawing.Size(25, 16)
        Me.LTara.TabIndex = 21
        Me.LTara.Text = "0.00"
        '
        'LBruto
        '
        Me.LBruto.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LBruto.Appearance.Font = New System.Drawing.Font("Tahoma", 10.0!)
        Me.LBruto.Appearance.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.LBruto.Appearance.Options.UseFont = True
        Me.LBruto.Appearance.Options.UseForeColor = True
        Me.LBruto.Location = New System.Drawing.Point(1025, 9)
        Me.LBruto.Name = "LBruto"
        Me.LBruto.Size = New System.Drawing.Size(25, 16)
        Me.LBruto.TabIndex = 20
        Me.LBruto.Text = "0.00"
        '
        'LabelControl15
        '
        Me.LabelControl15.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelControl15.Appearance.Font = New System.Drawing.Font("Tahoma", 10.0!)
        Me.LabelControl15.Appearance.Options.UseFont = True
        Me.LabelControl15.Location = New System.Drawing.Point(1089, 9)
        Me.LabelControl15.Name = "LabelControl15"
        Me.LabelControl15.Size = New System.Drawing.Size(32, 16)
        Me.LabelControl15.TabIndex = 19
        Me.LabelControl15.Text = "TARA"
        '
        'LabelControl14
        '
        Me.LabelControl14.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelControl14.Appearance.Font = New System.Drawing.Font("Tahoma", 10.0!)
        Me.LabelControl14.Appearance.Options.UseFont = True
        Me.LabelControl14.Location = New System.Drawing.Point(967, 9)
        Me.LabelControl14.Name = "LabelControl14"
        Me.LabelControl14.Size = New System.Drawing.Size(40, 16)
        Me.LabelControl14.TabIndex = 18
        Me.LabelControl14.Text = "BRUTO"
        '
        'LDiasMaduracion
        '
        Me.LDiasMaduracion.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LDiasMaduracion.Appearance.Font = New System.Drawing.Font("Tahoma", 30.0!, System.Drawing.FontStyle.Bold)
        Me.LDiasMaduracion.Appearance.Options.UseFont = True
        Me.LDiasMaduracion.Location = New System.Drawing.Point(1107, 148)
        Me.LDiasMaduracion.Name = "LDiasMaduracion"
        Me.LDiasMaduracion.Size = New System.Drawing.Size(50, 48)
        Me.LDiasMaduracion.TabIndex = 17
        Me.LDiasMaduracion.Text = "12"
        '
        'LabelControl10
        '
        Me.LabelControl10.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelControl10.Appearance.Font = New System.Drawing.Font("Tahoma", 10.0!)
        Me.LabelControl10.Appearance.Options.UseFont = True
        Me.LabelControl10.Location = New System.Drawing.Point(967, 166)
        Me.LabelControl10.Name = "LabelControl10"
        Me.LabelControl10.Size = New System.Drawing.Size(111, 16)
        Me.LabelControl10.TabIndex = 16
        Me.LabelControl10.Text = "DÍAS MADURACIÓN"
        '
        'LFechaCaducidad
        '
        Me.LFechaCaducidad.Appearance.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.LFechaCaducidad.Appearance.Options.UseFont = True
        Me.LFechaCaducidad.Location = New System.Drawing.Point(1063, 85)
        Me.LFechaCaducidad.Name = "LFechaCaducidad"
        Me.LFechaCaducidad.Size = New System.Drawing.Size(98, 19)
        Me.LFechaCaducidad.TabIndex = 15
        Me.LFechaCaducidad.Text = "01/01/2000"
        '
        'LLFechaCaducidad
        '
        Me.LLFechaCaducidad.Appearance.Font = New System.Drawing.Font("Tahoma", 10.0!)
        Me.LLFechaCaducidad.Appearance.Options.UseFont = True
        Me.LLFechaCaducidad.Location = New System.Drawing.Point(960, 87)
        Me.LLFechaCaducidad.Name = "LLFechaCaducidad"
        Me.LLFechaCaducidad.Size = New System.Drawing.Size(68, 16)
        Me.LLFechaCaducidad.TabIndex = 14
        Me.LLFechaCaducidad.Text = "CADUCIDAD"
        '
        'LNeto
        '
        Me.LNeto.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LNeto.Appearance.Font = New System.Drawing.Font("Tahoma", 30.0!, System.Drawing.FontStyle.Bold)
        Me.LNeto.Appearance.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.LNeto.Appearance.Options.UseFont = True
        Me.LNeto.Appearance.Options.UseForeColor = True
        Me.LNeto.Location = New System.Drawing.Point(1016, 30)
        Me.LNeto.Name = "LNeto"
        Me.LNeto.Size = New System.Drawing.Size(149, 48)
        Me.LNeto.TabIndex = 7
        Me.LNeto.Text = "0.00 kg"
        '
        'LNombreArticulo
        '
        Me.LNombreArticulo.Appearance.Font = New System.Drawing.Font("Tahoma", 20.0!, System.Drawing.FontStyle.Bold)
        Me.LNombreArticulo.Appearance.Options.UseFont = True
        Me.LNombreArticulo.Location = New System.Drawing.Point(206, 123)
        Me.LNombreArticulo.Name = "LNombreArticulo"
        Me.LNombreArticulo.Size = New System.Drawing.Size(111, 33)
        Me.LNombreArticulo.TabIndex = 6
        Me.LNombreArticulo.Text = "CADERA"
        '
        'LCodArticulo
        '
        Me.LCodArticulo.Appearance.Font = New System.Drawing.Font("Tahoma", 20.0!, System.Drawing.FontStyle.Bold)
        Me.LCodArticulo.Appearance.Options.UseFont = True
        Me.LCodArticulo.Location = New System.Drawing.Point(204, 82)
        Me.LCodArticulo.Name = "LCodArticulo"
        Me.LCodArticulo.Size = New System.Drawing.Size(85, 33)
        Me.LCodArticulo.TabIndex = 5
        Me.LCodArticulo.Text = "12200"
        '
        'LId
        '
        Me.LId.Appearance.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.LId.Appearance.Options.UseFont = True
        Me.LId.Location = New System.Drawing.Point(206, 51)
        Me.LId.Name = "LId"
        Me.LId.Size = New System.Drawing.Size(15, 19)
        Me.LId.TabIndex = 4
        Me.LId.Text = "..."
        '
        'LabelControl3
        '
        Me.LabelControl3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelControl3.Appearance.Font = New System.Drawing.Font("Tahoma", 10.0!)
        Me.LabelControl3.Appearance.Options.UseFont = True
        Me.LabelControl3.Location = New System.Drawing.Point(967, 51)
        Me.LabelControl3.Name = "LabelControl3"
        Me.LabelControl3.Size = New System.Drawing.Size(32, 16)
        Me.LabelControl3.TabIndex = 3
        Me.LabelControl3.Text = "NETO"
        '
        'LLCodArticulo
        '
        Me.LLCodArticulo.Appearance.Font = New System.Drawing.Font("Tahoma", 10.0!)
        Me.LLCodArticulo.Appearance.Options.UseFont = True
        Me.LLCodArticulo.Location = New System.Drawing.Point(105, 96)
        Me.LLCodArticulo.Name = "LLCodArticulo"
        Me.LLCodArticulo.Size = New System.Drawing.Size(72, 16)
        Me.LLCodArticulo.TabIndex = 2
        Me.LLCodArticulo.Text = "REFERENCIA"
        '
        'LabelControl1
        '
        Me.LabelControl1.Appearance.Font = New System.Drawing.Font("Tahoma", 10.0!)
        Me.LabelControl1.Appearance.Options.UseFont = True
        Me.LabelControl1.Location = New System.Drawing.Point(105, 57)
        Me.LabelControl1.Name = "LabelControl1"
        Me.LabelControl1.Size = New System.Drawing.Size(12, 16)
        Me.LabelControl1.TabIndex = 1
        Me.LabelControl1.Text = "ID"
        '
        'LLDatosMP
        '
        Me.LLDatosMP.Appearance.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.LLDatosMP.Appearance.Options.UseFont = True
        Me.LLDatosMP.Location = New System.Drawing.Point(5, 6)
        Me.LLDatosMP.Name = "LLDatosMP"
        Me.LLDatosMP.Size = New System.Drawing.Size(254, 19)
        Me.LLDatosMP.TabIndex = 0
        Me.LLDatosMP.Text = "DATOS DE LA MATERIA PRIMA"
        '
        'PanelId
        '
        Me.PanelId.Controls.Add(Me.LInfoOK)
        Me.PanelId.Controls.Add(Me.TId)
        Me.PanelId.Controls.Add(Me.LLId)
        Me.PanelId.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelId.Location = New System.Drawing.Point(3, 3)
        Me.PanelId.Name = "PanelId"
        Me.PanelId.Size = New System.Drawing.Size(1226, 60)
        Me.PanelId.TabIndex = 5
        '
        'LInfoOK
        '
        Me.LInfoOK.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LInfoOK.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.LInfoOK.Appearance.Font = New System.Drawing.Font("Tahoma", 20.0!, System.Drawing.FontStyle.Bold)
        Me.LInfoOK.Appearance.Options.UseBackColor = True
        Me.LInfoOK.Appearance.Options.UseFont = True
        Me.LInfoOK.Appearance.Options.UseTextOptions = True
        Me.LInfoOK.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.LInfoOK.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.LInfoOK.Location = New System.Drawing.Point(598, 5)
        Me.LInfoOK.Name = "LInfoOK"
        Me.LInfoOK.Size = New System.Drawing.Size(623, 49)
        Me.LInfoOK.TabIndex = 2
        Me.LInfoOK.Text = "OK"
        Me.LInfoOK.Visible = False
        '
        'TId
        '
        Me.TId.Location = New System.Drawing.Point(133, 10)
        Me.TId.Name = "TId"
        Me.TId.Properties.Appearance.BackColor = System.Drawing.Color.Yellow
        Me.TId.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 20.0!, System.Drawing.FontStyle.Bold)
        Me.TId.Properties.Appearance.Options.UseBackColor = True
        Me.TId.Properties.Appearance.Options.UseFont = True
        Me.TId.Size = New System.Drawing.Size(459, 40)
        Me.TId.TabIndex = 1
        '
        'LLId
        '
        Me.LLId.Appearance.Font = New System.Drawing.Font("Tahoma", 20.0!)
        Me.LLId.Appearance.Options.UseFont = True
        Me.LLId.Location = New System.Drawing.Point(24, 13)
        Me.LLId.Name = "LLId"
        Me.LLId.Size = New System.Drawing.Size(93, 33)
        Me.LLId.TabIndex = 0
        Me.LLId.Text = "(F3)  ID"
        '
        'PanelInfo
        '
        Me.PanelInfo.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PanelInfo.Location = New System.Drawing.Point(3, 461)
        Me.PanelInfo.Name = "PanelInfo"
        Me.PanelInfo.Size = New System.Drawing.Size(1226, 43)
        Me.PanelInfo.TabIndex = 6
        '
        'XtraTabPageRegistroNat
        '
        Me.XtraTabPageRegistroNat.Controls.Add(Me.PanelLoteNat)
        Me.XtraTabPageRegistroNat.Controls.Add(Me.PanelDatosIdNat)
        Me.XtraTabPageRegistroNat.Controls.Add(Me.PaneldNat)
        Me.XtraTabPageRegistroNat.Name = "XtraTabPageRegistroNat"
        Me.XtraTabPageRegistroNat.Size = New System.Drawing.Size(1232, 507)
        Me.XtraTabPageRegistroNat.Text = "REGISTRO DE DATOS (NATURALES)"
        '
        'PanelLoteNat
        '
        Me.PanelLoteNat.Controls.Add(Me.BOtrasEntradas)
        Me.PanelLoteNat.Controls.Add(Me.BForzarLoteNat)
        Me.PanelLoteNat.Controls.Add(Me.LIdLoteDestinoNat)
        Me.PanelLoteNat.Controls.Add(Me.LNrsDesNat)
        Me.PanelLoteNat.Controls.Add(Me.LNrsMatNat)
        Me.PanelLoteNat.Controls.Add(Me.LFechaMatNat)
        Me.PanelLoteNat.Controls.Add(Me.LPaisDesNat)
        Me.PanelLoteNat.Controls.Add(Me.LabelControl45)
        Me.PanelLoteNat.Controls.Add(Me.LPaisMatNat)
        Me.PanelLoteNat.Controls.Add(Me.LabelControl47)
        Me.PanelLoteNat.Controls.Add(Me.LPaisCriNat)
        Me.PanelLoteNat.Controls.Add(Me.LabelControl49)
        Me.PanelLoteNat.Controls.Add(Me.LLoteOrigenNat)
        Me.PanelLoteNat.Controls.Add(Me.LFechaDesNat)
        Me.PanelLoteNat.Controls.Add(Me.LabelControl52)
        Me.PanelLoteNat.Controls.Add(Me.LPaisOriNat)
        Me.PanelLoteNat.Controls.Add(Me.LabelControl54)
        Me.PanelLoteNat.Controls.Add(Me.LCodPersonalNat)
        Me.PanelLoteNat.Controls.Add(Me.LabelControl58)
        Me.PanelLoteNat.Controls.Add(Me.LLoteDestinoNat)
        Me.PanelLoteNat.Controls.Add(Me.LabelControl60)
        Me.PanelLoteNat.Controls.Add(Me.LabelControl61)
        Me.PanelLoteNat.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelLoteNat.Location = New System.Drawing.Point(0, 256)
        Me.PanelLoteNat.Name = "PanelLoteNat"
        Me.PanelLoteNat.Size = New System.Drawing.Size(1232, 251)
        Me.PanelLoteNat.TabIndex = 9
        '
        'BForzarLoteNat
        '
        Me.BForzarLoteNat.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BForzarLoteNat.Appearance.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Bold)
        Me.BForzarLoteNat.Appearance.Options.UseFont = True
        Me.BForzarLoteNat.ImageOptions.SvgImage = CType(resources.GetObject("BForzarLoteNat.ImageOptions.SvgImage"), DevExpress.Utils.Svg.SvgImage)
        Me.BForzarLoteNat.Location = New System.Drawing.Point(1067, 13)
        Me.BForzarLoteNat.Name = "BForzarLoteNat"
        Me.BForzarLoteNat.Size = New System.Drawing.Size(154, 45)
        Me.BForzarLoteNat.TabIndex = 29
        Me.BForzarLoteNat.Text = "FORZAR LOTE"
        Me.BForzarLoteNat.ToolTip = "Crear nuevo lote para la PLU"
        '
        'LIdLoteDestinoNat
        '
        Me.LIdLoteDestinoNat.Appearance.Font = New System.Drawing.Font("Tahoma", 10.0!)
        Me.LIdLoteDestinoNat.Appearance.Options.UseFont = True
        Me.LIdLoteDestinoNat.Location = New System.Drawing.Point(5, 26)
        Me.LIdLoteDestinoNat.Name = "LIdLoteDestinoNat"
        Me.LIdLoteDestinoNat.Size = New System.Drawing.Size(12, 16)
        Me.LIdLoteDestinoNat.TabIndex = 24
        Me.LIdLoteDestinoNat.Text = "..."
        '
        'LNrsDesNat
        '
        Me.LNrsDesNat.Appearance.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.LNrsDesNat.Appearance.Options.UseFont = True
        Me.LNrsDesNat.Location = New System.Drawing.Point(434, 165)
        Me.LNrsDesNat.Name = "LNrsDesNat"
        Me.LNrsDesNat.Size = New System.Drawing.Size(113, 19)
        Me.LNrsDesNat.TabIndex = 28
        Me.LNrsDesNat.Text = "ES-10.0000/V"
        '
        'LNrsMatNat
        '
        Me.LNrsMatNat.Appearance.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.LNrsMatNat.Appearance.Options.UseFont = True
        Me.LNrsMatNat.Location = New System.Drawing.Point(434, 139)
        Me.LNrsMatNat.Name = "LNrsMatNat"
        Me.LNrsMatNat.Size = New System.Drawing.Size(113, 19)
        Me.LNrsMatNat.TabIndex = 27
        Me.LNrsMatNat.Text = "ES-10.0000/V"
        '
        'LFechaMatNat
        '
        Me.LFechaMatNat.Appearance.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.LFechaMatNat.Appearance.Options.UseFont = True
        Me.LFechaMatNat.Location = New System.Drawing.Point(317, 139)
        Me.LFechaMatNat.Name = "LFechaMatNat"
        Me.LFechaMatNat.Size = New System.Drawing.Size(98, 19)
        Me.LFechaMatNat.TabIndex = 25
        Me.LFechaMatNat.Text = "01/01/2000"
        '
        'LPaisDesNat
        '
        Me.LPaisDesNat.Appearance.Font = New System.Drawing.Font("Tahoma", 15.0!, System.Drawing.FontStyle.Bold)
        Me.LPaisDesNat.Appearance.ForeColor = System.Drawing.Color.Blue
        Me.LPaisDesNat.Appearance.Options.UseFont = True
        Me.LPaisDesNat.Appearance.Options.UseForeColor = True
        Me.LPaisDesNat.Location = New System.Drawing.Point(245, 161)
        Me.LPaisDesNat.Name = "LPaisDesNat"
        Me.LPaisDesNat.Size = New System.Drawing.Size(38, 24)
        Me.LPaisDesNat.TabIndex = 18
        Me.LPaisDesNat.Text = "ESP"
        '
        'LabelControl45
        '
        Me.LabelControl45.Appearance.Font = New System.Drawing.Font("Tahoma", 10.0!)
        Me.LabelControl45.Appearance.Options.UseFont = True
        Me.LabelControl45.Location = New System.Drawing.Point(144, 166)
        Me.LabelControl45.Name = "LabelControl45"
        Me.LabelControl45.Size = New System.Drawing.Size(56, 16)
        Me.LabelControl45.TabIndex = 17
        Me.LabelControl45.Text = "DESPIECE"
        '
        'LPaisMatNat
        '
        Me.LPaisMatNat.Appearance.Font = New System.Drawing.Font("Tahoma", 15.0!, System.Drawing.FontStyle.Bold)
        Me.LPaisMatNat.Appearance.ForeColor = System.Drawing.Color.Blue
        Me.LPaisMatNat.Appearance.Options.UseFont = True
        Me.LPaisMatNat.Appearance.Options.UseForeColor = True
        Me.LPaisMatNat.Location = New System.Drawing.Point(245, 137)
        Me.LPaisMatNat.Name = "LPaisMatNat"
        Me.LPaisMatNat.Size = New System.Drawing.Size(38, 24)
        Me.LPaisMatNat.TabIndex = 16
        Me.LPaisMatNat.Text = "ESP"
        '
        'LabelControl47
        '
        Me.LabelControl47.Appearance.Font = New System.Drawing.Font("Tahoma", 10.0!)
        Me.LabelControl47.Appearance.Options.UseFont = True
        Me.LabelControl47.Location = New System.Drawing.Point(144, 142)
        Me.LabelControl47.Name = "LabelControl47"
        Me.LabelControl47.Size = New System.Drawing.Size(68, 16)
        Me.LabelControl47.TabIndex = 15
        Me.LabelControl47.Text = "SACRIFICIO"
        '
        'LPaisCriNat
        '
        Me.LPaisCriNat.Appearance.Font = New System.Drawing.Font("Tahoma", 15.0!, System.Drawing.FontStyle.Bold)
        Me.LPaisCriNat.Appearance.ForeColor = System.Drawing.Color.Blue
        Me.LPaisCriNat.Appearance.Options.UseFont = True
        Me.LPaisCriNat.Appearance.Options.UseForeColor = True
        Me.LPaisCriNat.Location = New System.Drawing.Point(245, 111)
        Me.LPaisCriNat.Name = "LPaisCriNat"
        Me.LPaisCriNat.Size = New System.Drawing.Size(38, 24)
        Me.LPaisCriNat.TabIndex = 14
        Me.LPaisCriNat.Text = "ESP"
        '
        'LabelControl49
        '
        Me.LabelControl49.Appearance.Font = New System.Drawing.Font("Tahoma", 10.0!)
        Me.LabelControl49.Appearance.Options.UseFont = True
        Me.LabelControl49.Location = New System.Drawing.Point(144, 116)
        Me.LabelControl49.Name = "LabelControl49"
        Me.LabelControl49.Size = New System.Drawing.Size(82, 16)
        Me.LabelControl49.TabIndex = 13
        Me.LabelControl49.Text = "PAIS CRIANZA"
        '
        'LLoteOrigenNat
        '
        Me.LLoteOrigenNat.Appearance.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.LLoteOrigenNat.Appearance.Options.UseFont = True
        Me.LLoteOrigenNat.Location = New System.Drawing.Point(245, 3)
        Me.LLoteOrigenNat.Name = "LLoteOrigenNat"
        Me.LLoteOrigenNat.Size = New System.Drawing.Size(60, 19)
        Me.LLoteOrigenNat.TabIndex = 10
        Me.LLoteOrigenNat.Text = "888888"
        '
        'LFechaDesNat
        '
        Me.LFechaDesNat.Appearance.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.LFechaDesNat.Appearance.Options.UseFont = True
        Me.LFechaDesNat.Location = New System.Drawing.Point(317, 165)
        Me.LFechaDesNat.Name = "LFechaDesNat"
        Me.LFechaDesNat.Size = New System.Drawing.Size(98, 19)
        Me.LFechaDesNat.TabIndex = 9
        Me.LFechaDesNat.Text = "01/01/2000"
        '
        'LabelControl52
        '
        Me.LabelControl52.Appearance.Font = New System.Drawing.Font("Tahoma", 10.0!)
        Me.LabelControl52.Appearance.Options.UseFont = True
        Me.LabelControl52.Location = New System.Drawing.Point(144, 6)
        Me.LabelControl52.Name = "LabelControl52"
        Me.LabelControl52.Size = New System.Drawing.Size(78, 16)
        Me.LabelControl52.TabIndex = 11
        Me.LabelControl52.Text = "LOTE ORIGEN"
        '
        'LPaisOriNat
        '
        Me.LPaisOriNat.Appearance.Font = New System.Drawing.Font("Tahoma", 30.0!, System.Drawing.FontStyle.Bold)
        Me.LPaisOriNat.Appearance.ForeColor = System.Drawing.Color.Blue
        Me.LPaisOriNat.Appearance.Options.UseFont = True
        Me.LPaisOriNat.Appearance.Options.UseForeColor = True
        Me.LPaisOriNat.Location = New System.Drawing.Point(245, 61)
        Me.LPaisOriNat.Name = "LPaisOriNat"
        Me.LPaisOriNat.Size = New System.Drawing.Size(76, 48)
        Me.LPaisOriNat.TabIndex = 12
        Me.LPaisOriNat.Text = "ESP"
        '
        'LabelControl54
        '
        Me.LabelControl54.Appearance.Font = New System.Drawing.Font("Tahoma", 10.0!)
        Me.LabelControl54.Appearance.Options.UseFont = True
        Me.LabelControl54.Location = New System.Drawing.Point(144, 79)
        Me.LabelControl54.Name = "LabelControl54"
        Me.LabelControl54.Size = New System.Drawing.Size(75, 16)
        Me.LabelControl54.TabIndex = 11
        Me.LabelControl54.Text = "PAIS ORIGEN"
        '
        'LCodPersonalNat
        '
        Me.LCodPersonalNat.Appearance.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.LCodPersonalNat.Appearance.Options.UseFont = True
        Me.LCodPersonalNat.Location = New System.Drawing.Point(970, 10)
        Me.LCodPersonalNat.Name = "LCodPersonalNat"
        Me.LCodPersonalNat.Size = New System.Drawing.Size(31, 19)
        Me.LCodPersonalNat.TabIndex = 8
        Me.LCodPersonalNat.Text = "T01"
        '
        'LabelControl58
        '
        Me.LabelControl58.Appearance.Font = New System.Drawing.Font("Tahoma", 10.0!)
        Me.LabelControl58.Appearance.Options.UseFont = True
        Me.LabelControl58.Location = New System.Drawing.Point(830, 13)
        Me.LabelControl58.Name = "LabelControl58"
        Me.LabelControl58.Size = New System.Drawing.Size(120, 16)
        Me.LabelControl58.TabIndex = 7
        Me.LabelControl58.Text = "EQUIPO DE TRABAJO"
        '
        'LLoteDestinoNat
        '
        Me.LLoteDestinoNat.Appearance.Font = New System.Drawing.Font("Tahoma", 30.0!, System.Drawing.FontStyle.Bold)
        Me.LLoteDestinoNat.Appearance.ForeColor = System.Drawing.Color.Blue
        Me.LLoteDestinoNat.Appearance.Options.UseFont = True
        Me.LLoteDestinoNat.Appearance.Options.UseForeColor = True
        Me.LLoteDestinoNat.Location = New System.Drawing.Point(245, 21)
        Me.LLoteDestinoNat.Name = "LLoteDestinoNat"
        Me.LLoteDestinoNat.Size = New System.Drawing.Size(75, 48)
        Me.LLoteDestinoNat.TabIndex = 6
        Me.LLoteDestinoNat.Text = "902"
        '
        'LabelControl60
        '
        Me.LabelControl60.Appearance.Font = New System.Drawing.Font("Tahoma", 10.0!)
        Me.LabelControl60.Appearance.Options.UseFont = True
        Me.LabelControl60.Location = New System.Drawing.Point(144, 39)
        Me.LabelControl60.Name = "LabelControl60"
        Me.LabelControl60.Size = New System.Drawing.Size(86, 16)
        Me.LabelControl60.TabIndex = 5
        Me.LabelControl60.Text = "LOTE DESTINO"
        '
        'LabelControl61
        '
        Me.LabelControl61.Appearance.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.LabelControl61.Appearance.Options.UseFont = True
        Me.LabelControl61.Location = New System.Drawing.Point(6, 6)
        Me.LabelControl61.Name = "LabelControl61"
        Me.LabelControl61.Size = New System.Drawing.Size(114, 19)
        Me.LabelControl61.TabIndex = 1
        Me.LabelControl61.Text = "LOTE ACTUAL"
        '
        'PanelDatosIdNat
        '
        Me.PanelDatosIdNat.Controls.Add(Me.SplitContainerDatosIdNat)
        Me.PanelDatosIdNat.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelDatosIdNat.Location = New System.Drawing.Point(0, 60)
        Me.PanelDatosIdNat.Name = "PanelDatosIdNat"
        Me.PanelDatosIdNat.Size = New System.Drawing.Size(1232, 196)
        Me.PanelDatosIdNat.TabIndex = 8
        '
        'SplitContainerDatosIdNat
        '
        Me.SplitContainerDatosIdNat.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainerDatosIdNat.Location = New System.Drawing.Point(2, 2)
        Me.SplitContainerDatosIdNat.Name = "SplitContainerDatosIdNat"
        '
        'SplitContainerDatosIdNat.Panel1
        '
        Me.SplitContainerDatosIdNat.Panel1.Controls.Add(Me.PanelDatosMixNat)
        Me.SplitContainerDatosIdNat.Panel1.Text = "Panel1"
        '
        'SplitContainerDatosIdNat.Panel2
        '
        Me.SplitContainerDatosIdNat.Panel2.Controls.Add(Me.PanelDatosEspeciasNat)
        Me.SplitContainerDatosIdNat.Panel2.Text = "Panel2"
        Me.SplitContainerDatosIdNat.Size = New System.Drawing.Size(1228, 192)
        Me.SplitContainerDatosIdNat.SplitterPosition = 596
        Me.SplitContainerDatosIdNat.TabIndex = 0
        '
        'PanelDatosMixNat
        '
        Me.PanelDatosMixNat.Controls.Add(Me.LTaraNat)
        Me.PanelDatosMixNat.Controls.Add(Me.LBrutoNat)
        Me.PanelDatosMixNat.Controls.Add(Me.LabelControl32)
        Me.PanelDatosMixNat.Controls.Add(Me.LabelControl33)
        Me.PanelDatosMixNat.Controls.Add(Me.LFechaCaducidadNat)
        Me.PanelDatosMixNat.Controls.Add(Me.LabelControl37)
        Me.PanelDatosMixNat.Controls.Add(Me.LNetoNat)
        Me.PanelDatosMixNat.Controls.Add(Me.LabelControl39)
        Me.PanelDatosMixNat.Controls.Add(Me.LNombreArticuloNat)
        Me.PanelDatosMixNat.Controls.Add(Me.LCodArticuloNat)
        Me.PanelDatosMixNat.Controls.Add(Me.LIdNat)
        Me.PanelDatosMixNat.Controls.Add(Me.LabelControl25)
        Me.PanelDatosMixNat.Controls.Add(Me.LabelControl26)
        Me.PanelDatosMixNat.Controls.Add(Me.LabelControl27)
        Me.PanelDatosMixNat.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelDatosMixNat.Location = New System.Drawing.Point(0, 0)
        Me.PanelDatosMixNat.Name = "PanelDatosMixNat"
        Me.PanelDatosMixNat.Size = New System.Drawing.Size(596, 192)
        Me.PanelDatosMixNat.TabIndex = 0
        '
        'LTaraNat
        '
        Me.LTaraNat.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LTaraNat.Appearance.Font = New System.Drawing.Font("Tahoma", 10.0!)
        Me.LTaraNat.Appearance.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.LTaraNat.Appearance.Options.UseFont = True
        Me.LTaraNat.Appearance.Options.UseForeColor = True
        Me.LTaraNat.Location = New System.Drawing.Point(550, 5)
        Me.LTaraNat.Name = "LTaraNat"
        Me.LTaraNat.Size = New System.Drawing.Size(25, 16)
        Me.LTaraNat.TabIndex = 33
        Me.LTaraNat.Text = "0.00"
        '
        'LBrutoNat
        '
        Me.LBrutoNat.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LBrutoNat.Appearance.Font = New System.Drawing.Font("Tahoma", 10.0!)
        Me.LBrutoNat.Appearance.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.LBrutoNat.Appearance.Options.UseFont = True
        Me.LBrutoNat.Appearance.Options.UseForeColor = True
        Me.LBrutoNat.Location = New System.Drawing.Point(443, 5)
        Me.LBrutoNat.Name = "LBrutoNat"
        Me.LBrutoNat.Size = New System.Drawing.Size(25, 16)
        Me.LBrutoNat.TabIndex = 32
        Me.LBrutoNat.Text = "0.00"
        '
        'LabelControl32
        '
        Me.LabelControl32.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelControl32.Appearance.Font = New System.Drawing.Font("Tahoma", 10.0!)
        Me.LabelControl32.Appearance.Options.UseFont = True
        Me.LabelControl32.Location = New System.Drawing.Point(507, 5)
        Me.LabelControl32.Name = "LabelControl32"
        Me.LabelControl32.Size = New System.Drawing.Size(32, 16)
        Me.LabelControl32.TabIndex = 31
        Me.LabelControl32.Text = "TARA"
        '
        'LabelControl33
        '
        Me.LabelControl33.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelControl33.Appearance.Font = New System.Drawing.Font("Tahoma", 10.0!)
        Me.LabelControl33.Appearance.Options.UseFont = True
        Me.LabelControl33.Location = New System.Drawing.Point(385, 5)
        Me.LabelControl33.Name = "LabelControl33"
        Me.LabelControl33.Size = New System.Drawing.Size(40, 16)
        Me.LabelControl33.TabIndex = 30
        Me.LabelControl33.Text = "BRUTO"
        '
        'LFechaCaducidadNat
        '
        Me.LFechaCaducidadNat.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LFechaCaducidadNat.Appearance.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.LFechaCaducidadNat.Appearance.Options.UseFont = True
        Me.LFechaCaducidadNat.Location = New System.Drawing.Point(477, 79)
        Me.LFechaCaducidadNat.Name = "LFechaCaducidadNat"
        Me.LFechaCaducidadNat.Size = New System.Drawing.Size(98, 19)
        Me.LFechaCaducidadNat.TabIndex = 27
        Me.LFechaCaducidadNat.Text = "01/01/2000"
        '
        'LabelControl37
        '
        Me.LabelControl37.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelControl37.Appearance.Font = New System.Drawing.Font("Tahoma", 10.0!)
        Me.LabelControl37.Appearance.Options.UseFont = True
        Me.LabelControl37.Location = New System.Drawing.Point(374, 81)
        Me.LabelControl37.Name = "LabelControl37"
        Me.LabelControl37.Size = New System.Drawing.Size(68, 16)
        Me.LabelControl37.TabIndex = 26
        Me.LabelControl37.Text = "CADUCIDAD"
        '
        'LNetoNat
        '
        Me.LNetoNat.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LNetoNat.Appearance.Font = New System.Drawing.Font("Tahoma", 30.0!, System.Drawing.FontStyle.Bold)
        Me.LNetoNat.Appearance.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.LNetoNat.Appearance.Options.UseFont = True
        Me.LNetoNat.Appearance.Options.UseForeColor = True
        Me.LNetoNat.Location = New System.Drawing.Point(434, 26)
        Me.LNetoNat.Name = "LNetoNat"
        Me.LNetoNat.Size = New System.Drawing.Size(149, 48)
        Me.LNetoNat.TabIndex = 25
        Me.LNetoNat.Text = "0.00 kg"
        '
        'LabelControl39
        '
        Me.LabelControl39.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelControl39.Appearance.Font = New System.Drawing.Font("Tahoma", 10.0!)
        Me.LabelControl39.Appearance.Options.UseFont = True
        Me.LabelControl39.Location = New System.Drawing.Point(385, 47)
        Me.LabelControl39.Name = "LabelControl39"
        Me.LabelControl39.Size = New System.Drawing.Size(32, 16)
        Me.LabelControl39.TabIndex = 24
        Me.LabelControl39.Text = "NETO"
        '
        'LNombreArticuloNat
        '
        Me.LNombreArticuloNat.Appearance.Font = New System.Drawing.Font("Tahoma", 20.0!, System.Drawing.FontStyle.Bold)
        Me.LNombreArticuloNat.Appearance.Options.UseFont = True
        Me.LNombreArticuloNat.Location = New System.Drawing.Point(117, 127)
        Me.LNombreArticuloNat.Name = "LNombreArticuloNat"
        Me.LNombreArticuloNat.Size = New System.Drawing.Size(183, 33)
        Me.LNombreArticuloNat.TabIndex = 12
        Me.LNombreArticuloNat.Text = "MIX MAGROS"
        '
        'LCodArticuloNat
        '
        Me.LCodArticuloNat.Appearance.Font = New System.Drawing.Font("Tahoma", 20.0!, System.Drawing.FontStyle.Bold)
        Me.LCodArticuloNat.Appearance.Options.UseFont = True
        Me.LCodArticuloNat.Location = New System.Drawing.Point(115, 86)
        Me.LCodArticuloNat.Name = "LCodArticuloNat"
        Me.LCodArticuloNat.Size = New System.Drawing.Size(85, 33)
        Me.LCodArticuloNat.TabIndex = 11
        Me.LCodArticuloNat.Text = "55300"
        '
        'LIdNat
        '
        Me.LIdNat.Appearance.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.LIdNat.Appearance.Options.UseFont = True
        Me.LIdNat.Location = New System.Drawing.Point(117, 55)
        Me.LIdNat.Name = "LIdNat"
        Me.LIdNat.Size = New System.Drawing.Size(15, 19)
        Me.LIdNat.TabIndex = 10
        Me.LIdNat.Text = "..."
        '
        'LabelControl25
        '
        Me.LabelControl25.Appearance.Font = New System.Drawing.Font("Tahoma", 10.0!)
        Me.LabelControl25.Appearance.Options.UseFont = True
        Me.LabelControl25.Location = New System.Drawing.Point(16, 100)
        Me.LabelControl25.Name = "LabelControl25"
        Me.LabelControl25.Size = New System.Drawing.Size(72, 16)
        Me.LabelControl25.TabIndex = 9
        Me.LabelControl25.Text = "REFERENCIA"
        '
        'LabelControl26
        '
        Me.LabelControl26.Appearance.Font = New System.Drawing.Font("Tahoma", 10.0!)
        Me.LabelControl26.Appearance.Options.UseFont = True
        Me.LabelControl26.Location = New System.Drawing.Point(16, 61)
        Me.LabelControl26.Name = "LabelControl26"
        Me.LabelControl26.Size = New System.Drawing.Size(12, 16)
        Me.LabelControl26.TabIndex = 8
        Me.LabelControl26.Text = "ID"
        '
        'LabelControl27
        '
        Me.LabelControl27.Appearance.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.LabelControl27.Appearance.Options.UseFont = True
        Me.LabelControl27.Location = New System.Drawing.Point(19, 16)
        Me.LabelControl27.Name = "LabelControl27"
        Me.LabelControl27.Size = New System.Drawing.Size(254, 19)
        Me.LabelControl27.TabIndex = 7
        Me.LabelControl27.Text = "DATOS DE LA MATERIA PRIMA"
        '
        'PanelDatosEspeciasNat
        '
        Me.PanelDatosEspeciasNat.Controls.Add(Me.LTaraEsp)
        Me.PanelDatosEspeciasNat.Controls.Add(Me.LBrutoEsp)
        Me.PanelDatosEspeciasNat.Controls.Add(Me.LabelControl66)
        Me.PanelDatosEspeciasNat.Controls.Add(Me.LabelControl67)
        Me.PanelDatosEspeciasNat.Controls.Add(Me.LFechaCaducidadEsp)
        Me.PanelDatosEspeciasNat.Controls.Add(Me.LabelControl71)
        Me.PanelDatosEspeciasNat.Controls.Add(Me.LNetoEsp)
        Me.PanelDatosEspeciasNat.Controls.Add(Me.LabelControl73)
        Me.PanelDatosEspeciasNat.Controls.Add(Me.LNombreArticuloEsp)
        Me.PanelDatosEspeciasNat.Controls.Add(Me.LCodArticuloEsp)
        Me.PanelDatosEspeciasNat.Controls.Add(Me.LIdEsp)
        Me.PanelDatosEspeciasNat.Controls.Add(Me.LabelControl77)
        Me.PanelDatosEspeciasNat.Controls.Add(Me.LabelControl78)
        Me.PanelDatosEspeciasNat.Controls.Add(Me.LabelControl79)
        Me.PanelDatosEspeciasNat.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelDatosEspeciasNat.Location = New System.Drawing.Point(0, 0)
        Me.PanelDatosEspeciasNat.Name = "PanelDatosEspeciasNat"
        Me.PanelDatosEspeciasNat.Size = New System.Drawing.Size(622, 192)
        Me.PanelDatosEspeciasNat.TabIndex = 1
        '
        'LTaraEsp
        '
        Me.LTaraEsp.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LTaraEsp.Appearance.Font = New System.Drawing.Font("Tahoma", 10.0!)
        Me.LTaraEsp.Appearance.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.LTaraEsp.Appearance.Options.UseFont = True
        Me.LTaraEsp.Appearance.Options.UseForeColor = True
        Me.LTaraEsp.Location = New System.Drawing.Point(566, 3)
        Me.LTaraEsp.Name = "LTaraEsp"
        Me.LTaraEsp.Size = New System.Drawing.Size(25, 16)
        Me.LTaraEsp.TabIndex = 51
        Me.LTaraEsp.Text = "0.00"
        '
        'LBrutoEsp
        '
        Me.LBrutoEsp.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LBrutoEsp.Appearance.Font = New System.Drawing.Font("Tahoma", 10.0!)
        Me.LBrutoEsp.Appearance.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.LBrutoEsp.Appearance.Options.UseFont = True
        Me.LBrutoEsp.Appearance.Options.UseForeColor = True
        Me.LBrutoEsp.Location = New System.Drawing.Point(459, 3)
        Me.LBrutoEsp.Name = "LBrutoEsp"
        Me.LBrutoEsp.Size = New System.Drawing.Size(25, 16)
        Me.LBrutoEsp.TabIndex = 50
        Me.LBrutoEsp.Text = "0.00"
        '
        'LabelControl66
        '
        Me.LabelControl66.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelControl66.Appearance.Font = New System.Drawing.Font("Tahoma", 10.0!)
        Me.LabelControl66.Appearance.Options.UseFont = True
        Me.LabelControl66.Location = New System.Drawing.Point(523, 3)
        Me.LabelControl66.Name = "LabelControl66"
        Me.LabelControl66.Size = New System.Drawing.Size(32, 16)
        Me.LabelControl66.TabIndex = 49
        Me.LabelControl66.Text = "TARA"
        '
        'LabelControl67
        '
        Me.LabelControl67.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelControl67.Appearance.Font = New System.Drawing.Font("Tahoma", 10.0!)
        Me.LabelControl67.Appearance.Options.UseFont = True
        Me.LabelControl67.Location = New System.Drawing.Point(401, 3)
        Me.LabelControl67.Name = "LabelControl67"
        Me.LabelControl67.Size = New System.Drawing.Size(40, 16)
        Me.LabelControl67.TabIndex = 48
        Me.LabelControl67.Text = "BRUTO"
        '
        'LFechaCaducidadEsp
        '
        Me.LFechaCaducidadEsp.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LFechaCaducidadEsp.Appearance.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.LFechaCaducidadEsp.Appearance.Options.UseFont = True
        Me.LFechaCaducidadEsp.Location = New System.Drawing.Point(495, 79)
        Me.LFechaCaducidadEsp.Name = "LFechaCaducidadEsp"
        Me.LFechaCaducidadEsp.Size = New System.Drawing.Size(98, 19)
        Me.LFechaCaducidadEsp.TabIndex = 45
        Me.LFechaCaducidadEsp.Text = "01/01/2000"
        '
        'LabelControl71
        '
        Me.LabelControl71.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelControl71.Appearance.Font = New System.Drawing.Font("Tahoma", 10.0!)
        Me.LabelControl71.Appearance.Options.UseFont = True
        Me.LabelControl71.Location = New System.Drawing.Point(392, 81)
        Me.LabelControl71.Name = "LabelControl71"
        Me.LabelControl71.Size = New System.Drawing.Size(68, 16)
        Me.LabelControl71.TabIndex = 44
        Me.LabelControl71.Text = "CADUCIDAD"
        '
        'LNetoEsp
        '
        Me.LNetoEsp.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LNetoEsp.Appearance.Font = New System.Drawing.Font("Tahoma", 30.0!, System.Drawing.FontStyle.Bold)
        Me.LNetoEsp.Appearance.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.LNetoEsp.Appearance.Options.UseFont = True
        Me.LNetoEsp.Appearance.Options.UseForeColor = True
        Me.LNetoEsp.Location = New System.Drawing.Point(450, 24)
        Me.LNetoEsp.Name = "LNetoEsp"
        Me.LNetoEsp.Size = New System.Drawing.Size(149, 48)
        Me.LNetoEsp.TabIndex = 43
        Me.LNetoEsp.Text = "0.00 kg"
        '
        'LabelControl73
        '
        Me.LabelControl73.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelControl73.Appearance.Font = New System.Drawing.Font("Tahoma", 10.0!)
        Me.LabelControl73.Appearance.Options.UseFont = True
        Me.LabelControl73.Location = New System.Drawing.Point(401, 45)
        Me.LabelControl73.Name = "LabelControl73"
        Me.LabelControl73.Size = New System.Drawing.Size(32, 16)
        Me.LabelControl73.TabIndex = 42
        Me.LabelControl73.Text = "NETO"
        '
        'LNombreArticuloEsp
        '
        Me.LNombreArticuloEsp.Appearance.Font = New System.Drawing.Font("Tahoma", 20.0!, System.Drawing.FontStyle.Bold)
        Me.LNombreArticuloEsp.Appearance.Options.UseFont = True
        Me.LNombreArticuloEsp.Location = New System.Drawing.Point(124, 125)
        Me.LNombreArticuloEsp.Name = "LNombreArticuloEsp"
        Me.LNombreArticuloEsp.Size = New System.Drawing.Size(135, 33)
        Me.LNombreArticuloEsp.TabIndex = 41
        Me.LNombreArticuloEsp.Text = "ESPECIAS"
        '
        'LCodArticuloEsp
        '
        Me.LCodArticuloEsp.Appearance.Font = New System.Drawing.Font("Tahoma", 20.0!, System.Drawing.FontStyle.Bold)
        Me.LCodArticuloEsp.Appearance.Options.UseFont = True
        Me.LCodArticuloEsp.Location = New System.Drawing.Point(122, 84)
        Me.LCodArticuloEsp.Name = "LCodArticuloEsp"
        Me.LCodArticuloEsp.Size = New System.Drawing.Size(85, 33)
        Me.LCodArticuloEsp.TabIndex = 40
        Me.LCodArticuloEsp.Text = "57200"
        '
        'LIdEsp
        '
        Me.LIdEsp.Appearance.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.LIdEsp.Appearance.Options.UseFont = True
        Me.LIdEsp.Location = New System.Drawing.Point(124, 53)
        Me.LIdEsp.Name = "LIdEsp"
        Me.LIdEsp.Size = New System.Drawing.Size(15, 19)
        Me.LIdEsp.TabIndex = 39
        Me.LIdEsp.Text = "..."
        '
        'LabelControl77
        '
        Me.LabelControl77.Appearance.Font = New System.Drawing.Font("Tahoma", 10.0!)
        Me.LabelControl77.Appearance.Options.UseFont = True
        Me.LabelControl77.Location = New System.Drawing.Point(23, 98)
        Me.LabelControl77.Name = "LabelControl77"
        Me.LabelControl77.Size = New System.Drawing.Size(72, 16)
        Me.LabelControl77.TabIndex = 38
        Me.LabelControl77.Text = "REFERENCIA"
        '
        'LabelControl78
        '
        Me.LabelControl78.Appearance.Font = New System.Drawing.Font("Tahoma", 10.0!)
        Me.LabelControl78.Appearance.Options.UseFont = True
        Me.LabelControl78.Location = New System.Drawing.Point(23, 59)
        Me.LabelControl78.Name = "LabelControl78"
        Me.LabelControl78.Size = New System.Drawing.Size(12, 16)
        Me.LabelControl78.TabIndex = 37
        Me.LabelControl78.Text = "ID"
        '
        'LabelControl79
        '
        Me.LabelControl79.Appearance.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.LabelControl79.Appearance.Options.UseFont = True
        Me.LabelControl79.Location = New System.Drawing.Point(26, 14)
        Me.LabelControl79.Name = "LabelControl79"
        Me.LabelControl79.Size = New System.Drawing.Size(143, 19)
        Me.LabelControl79.TabIndex = 36
        Me.LabelControl79.Text = "DATOS ESPECIAS"
        '
        'PaneldNat
        '
        Me.PaneldNat.Controls.Add(Me.BDarEntradaNat)
        Me.PaneldNat.Controls.Add(Me.LInfoOKNat)
        Me.PaneldNat.Controls.Add(Me.TIdNat)
        Me.PaneldNat.Controls.Add(Me.LabelControl7)
        Me.PaneldNat.Dock = System.Windows.Forms.DockStyle.Top
        Me.PaneldNat.Location = New System.Drawing.Point(0, 0)
        Me.PaneldNat.Name = "PaneldNat"
        Me.PaneldNat.Size = New System.Drawing.Size(1232, 60)
        Me.PaneldNat.TabIndex = 6
        '
        'BDarEntradaNat
        '
        Me.BDarEntradaNat.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BDarEntradaNat.Appearance.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Bold)
        Me.BDarEntradaNat.Appearance.Options.UseFont = True
        Me.BDarEntradaNat.ImageOptions.SvgImage = CType(resources.GetObject("BDarEntradaNat.ImageOptions.SvgImage"), DevExpress.Utils.Svg.SvgImage)
        Me.BDarEntradaNat.Location = New System.Drawing.Point(1086, 8)
        Me.BDarEntradaNat.Name = "BDarEntradaNat"
        Me.BDarEntradaNat.Size = New System.Drawing.Size(135, 45)
        Me.BDarEntradaNat.TabIndex = 16
        Me.BDarEntradaNat.Text = "PROCESAR"
        Me.BDarEntradaNat.ToolTip = "Dar entrada Mix + especias"
        '
        'LInfoOKNat
        '
        Me.LInfoOKNat.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LInfoOKNat.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.LInfoOKNat.Appearance.Font = New System.Drawing.Font("Tahoma", 20.0!, System.Drawing.FontStyle.Bold)
        Me.LInfoOKNat.Appearance.Options.UseBackColor = True
        Me.LInfoOKNat.Appearance.Options.UseFont = True
        Me.LInfoOKNat.Appearance.Options.UseTextOptions = True
        Me.LInfoOKNat.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.LInfoOKNat.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.LInfoOKNat.Location = New System.Drawing.Point(598, 5)
        Me.LInfoOKNat.Name = "LInfoOKNat"
        Me.LInfoOKNat.Size = New System.Drawing.Size(482, 49)
        Me.LInfoOKNat.TabIndex = 2
        Me.LInfoOKNat.Text = "OK"
        Me.LInfoOKNat.Visible = False
        '
        'TIdNat
        '
        Me.TIdNat.Location = New System.Drawing.Point(133, 10)
        Me.TIdNat.Name = "TIdNat"
        Me.TIdNat.Properties.Appearance.BackColor = System.Drawing.Color.Yellow
        Me.TIdNat.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 20.0!, System.Drawing.FontStyle.Bold)
        Me.TIdNat.Properties.Appearance.Options.UseBackColor = True
        Me.TIdNat.Properties.Appearance.Options.UseFont = True
        Me.TIdNat.Size = New System.Drawing.Size(459, 40)
        Me.TIdNat.TabIndex = 1
        '
        'LabelControl7
        '
        Me.LabelControl7.Appearance.Font = New System.Drawing.Font("Tahoma", 20.0!)
        Me.LabelControl7.Appearance.Options.UseFont = True
        Me.LabelControl7.Location = New System.Drawing.Point(24, 13)
        Me.LabelControl7.Name = "LabelControl7"
        Me.LabelControl7.Size = New System.Drawing.Size(93, 33)
        Me.LabelControl7.TabIndex = 0
        Me.LabelControl7.Text = "(F3)  ID"
        '
        'XtraTabPageLotes
        '
        Me.XtraTabPageLotes.Controls.Add(Me.GridLotes)
        Me.XtraTabPageLotes.Controls.Add(Me.PanelControl3)
        Me.XtraTabPageLotes.Name = "XtraTabPageLotes"
        Me.XtraTabPageLotes.Padding = New System.Windows.Forms.Padding(3)
        Me.XtraTabPageLotes.Size = New System.Drawing.Size(1232, 507)
        Me.XtraTabPageLotes.Text = "LOTES"
        '
        'GridLotes
        '
        Me.GridLotes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridLotes.Font = New System.Drawing.Font("Tahoma", 14.0!)
        Me.GridLotes.Location = New System.Drawing.Point(3, 67)
        Me.GridLotes.MainView = Me.GridView2
        Me.GridLotes.Name = "GridLotes"
        Me.GridLotes.Size = New System.Drawing.Size(1226, 437)
        Me.GridLotes.TabIndex = 17
        Me.GridLotes.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridView2})
        '
        'GridView2
        '
        Me.GridView2.Appearance.ColumnFilterButton.Font = New System.Drawing.Font("Tahoma", 12.0!)
        Me.GridView2.Appearance.ColumnFilterButton.Options.UseFont = True
        Me.GridView2.GridControl = Me.GridLotes
        Me.GridView2.Name = "GridView2"
        Me.GridView2.OptionsBehavior.AllowAddRows = DevExpress.Utils.DefaultBoolean.[False]
        Me.GridView2.OptionsBehavior.AllowDeleteRows = DevExpress.Utils.DefaultBoolean.[False]
        Me.GridView2.OptionsBehavior.Editable = False
        Me.GridView2.OptionsBehavior.ReadOnly = True
        Me.GridView2.OptionsFind.AlwaysVisible = True
        Me.GridView2.OptionsSelection.MultiSelect = True
        Me.GridView2.OptionsView.ColumnAutoWidth = False
        Me.GridView2.OptionsView.ShowAutoFilterRow = True
        Me.GridView2.OptionsView.ShowFooter = True
        Me.GridView2.OptionsView.ShowGroupPanel = False
        Me.GridView2.VertScrollTipFieldName = "COD_FACTURA"
        '
        'PanelControl3
        '
        Me.PanelControl3.Controls.Add(Me.BRehacerListaLotes)
        Me.PanelControl3.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelControl3.Location = New System.Drawing.Point(3, 3)
        Me.PanelControl3.Name = "PanelControl3"
        Me.PanelControl3.Size = New System.Drawing.Size(1226, 64)
        Me.PanelControl3.TabIndex = 5
        '
        'BRehacerListaLotes
        '
        Me.BRehacerListaLotes.Appearance.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Bold)
        Me.BRehacerListaLotes.Appearance.Options.UseFont = True
        Me.BRehacerListaLotes.ImageOptions.Image = CType(resources.GetObject("BRehacerListaLotes.ImageOptions.Image"), System.Drawing.Image)
        Me.BRehacerListaLotes.ImageOptions.ImageToTextAlignment = DevExpress.XtraEditors.ImageAlignToText.LeftCenter
        Me.BRehacerListaLotes.ImageOptions.Location = DevExpress.XtraEditors.ImageLocation.MiddleCenter
        Me.BRehacerListaLotes.Location = New System.Drawing.Point(9, 7)
        Me.BRehacerListaLotes.Name = "BRehacerListaLotes"
        Me.BRehacerListaLotes.Size = New System.Drawing.Size(49, 48)
        Me.BRehacerListaLotes.TabIndex = 13
        '
        'XtraTabPageLog
        '
        Me.XtraTabPageLog.Controls.Add(Me.GridLog)
        Me.XtraTabPageLog.Controls.Add(Me.PanelLogTop)
        Me.XtraTabPageLog.Name = "XtraTabPageLog"
        Me.XtraTabPageLog.Size = New System.Drawing.Size(1232, 507)
        Me.XtraTabPageLog.Text = "LOG Materia Prima"
        '
        'GridLog
        '
        Me.GridLog.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridLog.Font = New System.Drawing.Font("Tahoma", 14.0!)
        Me.GridLog.Location = New System.Drawing.Point(0, 64)
        Me.GridLog.MainView = Me.GridView9
        Me.GridLog.Name = "GridLog"
        Me.GridLog.Size = New System.Drawing.Size(1232, 443)
        Me.GridLog.TabIndex = 16
        Me.GridLog.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridView9})
        '
        'GridView9
        '
        Me.GridView9.Appearance.ColumnFilterButton.Font = New System.Drawing.Font("Tahoma", 12.0!)
        Me.GridView9.Appearance.ColumnFilterButton.Options.UseFont = True
        Me.GridView9.GridControl = Me.GridLog
        Me.GridView9.Name = "GridView9"
        Me.GridView9.OptionsBehavior.AllowAddRows = DevExpress.Utils.DefaultBoolean.[False]
        Me.GridView9.OptionsBehavior.AllowDeleteRows = DevExpress.Utils.DefaultBoolean.[False]
        Me.GridView9.OptionsBehavior.Editable = False
        Me.GridView9.OptionsBehavior.ReadOnly = True
        Me.GridView9.OptionsFind.AlwaysVisible = True
        Me.GridView9.OptionsSelection.MultiSelect = True
        Me.GridView9.OptionsView.ColumnAutoWidth = False
        Me.GridView9.OptionsView.ShowAutoFilterRow = True
        Me.GridView9.OptionsView.ShowFooter = True
        Me.GridView9.OptionsView.ShowGroupPanel = False
        Me.GridView9.VertScrollTipFieldName = "COD_FACTURA"
        '
        'PanelLogTop
        '
        Me.PanelLogTop.Controls.Add(Me.BDevolverCajas)
        Me.PanelLogTop.Controls.Add(Me.BDeasignarTodo)
        Me.PanelLogTop.Controls.Add(Me.BRefrescarLog)
        Me.PanelLogTop.Controls.Add(Me.BLogMermas)
        Me.PanelLogTop.Controls.Add(Me.BLogDevolver)
        Me.PanelLogTop.Controls.Add(Me.LabelControl12)
        Me.PanelLogTop.Controls.Add(Me.TBuscarSSCC)
        Me.PanelLogTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelLogTop.Location = New System.Drawing.Point(0, 0)
        Me.PanelLogTop.Name = "PanelLogTop"
        Me.PanelLogTop.Size = New System.Drawing.Size(1232, 64)
        Me.PanelLogTop.TabIndex = 4
        '
        'BDevolverCajas
        '
        Me.BDevolverCajas.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BDevolverCajas.Appearance.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Bold)
        Me.BDevolverCajas.Appearance.Options.UseFont = True
        Me.BDevolverCajas.ImageOptions.Image = CType(resources.GetObject("BDevolverCajas.ImageOptions.Image"), System.Drawing.Image)
        Me.BDevolverCajas.Location = New System.Drawing.Point(636, 13)
        Me.BDevolverCajas.Name = "BDevolverCajas"
        Me.BDevolverCajas.Size = New System.Drawing.Size(115, 41)
        Me.BDevolverCajas.TabIndex = 15
        Me.BDevolverCajas.Text = "Dev.cajas"
        Me.BDevolverCajas.ToolTip = "Devolver al almacén escaneando el código de barras de las cajas"
        '
        'BDeasignarTodo
        '
        Me.BDeasignarTodo.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BDeasignarTodo.Appearance.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Bold)
        Me.BDeasignarTodo.Appearance.Options.UseFont = True
        Me.BDeasignarTodo.ImageOptions.Image = CType(resources.GetObject("BDeasignarTodo.ImageOptions.Image"), System.Drawing.Image)
        Me.BDeasignarTodo.Location = New System.Drawing.Point(757, 13)
        Me.BDeasignarTodo.Name = "BDeasignarTodo"
        Me.BDeasignarTodo.Size = New System.Drawing.Size(164, 41)
        Me.BDeasignarTodo.TabIndex = 14
        Me.BDeasignarTodo.Text = "Desasignar todo"
        '
        'BRefrescarLog
        '
        Me.BRefrescarLog.Appearance.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Bold)
        Me.BRefrescarLog.Appearance.Options.UseFont = True
        Me.BRefrescarLog.ImageOptions.Image = CType(resources.GetObject("BRefrescarLog.ImageOptions.Image"), System.Drawing.Image)
        Me.BRefrescarLog.ImageOptions.ImageToTextAlignment = DevExpress.XtraEditors.ImageAlignToText.LeftCenter
        Me.BRefrescarLog.ImageOptions.Location = DevExpress.XtraEditors.ImageLocation.MiddleCenter
        Me.BRefrescarLog.Location = New System.Drawing.Point(9, 7)
        Me.BRefrescarLog.Name = "BRefrescarLog"
        Me.BRefrescarLog.Size = New System.Drawing.Size(49, 48)
        Me.BRefrescarLog.TabIndex = 13
        '
        'BLogMermas
        '
        Me.BLogMermas.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BLogMermas.Appearance.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Bold)
        Me.BLogMermas.Appearance.Options.UseFont = True
        Me.BLogMermas.ImageOptions.Image = CType(resources.GetObject("BLogMermas.ImageOptions.Image"), System.Drawing.Image)
        Me.BLogMermas.Location = New System.Drawing.Point(1089, 13)
        Me.BLogMermas.Name = "BLogMermas"
        Me.BLogMermas.Size = New System.Drawing.Size(136, 41)
        Me.BLogMermas.TabIndex = 12
        Me.BLogMermas.Text = "Inc. calidad"
        '
        'BLogDevolver
        '
        Me.BLogDevolver.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BLogDevolver.Appearance.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Bold)
        Me.BLogDevolver.Appearance.Options.UseFont = True
        Me.BLogDevolver.ImageOptions.Image = CType(resources.GetObject("BLogDevolver.ImageOptions.Image"), System.Drawing.Image)
        Me.BLogDevolver.Location = New System.Drawing.Point(927, 13)
        Me.BLogDevolver.Name = "BLogDevolver"
        Me.BLogDevolver.Size = New System.Drawing.Size(156, 41)
        Me.BLogDevolver.TabIndex = 11
        Me.BLogDevolver.Text = "Devolver parte"
        '
        'LabelControl12
        '
        Me.LabelControl12.Appearance.Font = New System.Drawing.Font("Tahoma", 15.0!)
        Me.LabelControl12.Appearance.Options.UseFont = True
        Me.LabelControl12.Location = New System.Drawing.Point(90, 20)
        Me.LabelControl12.Name = "LabelControl12"
        Me.LabelControl12.Size = New System.Drawing.Size(154, 24)
        Me.LabelControl12.TabIndex = 2
        Me.LabelControl12.Text = "(F3) Buscar SSCC"
        '
        'TBuscarSSCC
        '
        Me.TBuscarSSCC.Location = New System.Drawing.Point(255, 13)
        Me.TBuscarSSCC.Name = "TBuscarSSCC"
        Me.TBuscarSSCC.Properties.Appearance.BackColor = System.Drawing.Color.Yellow
        Me.TBuscarSSCC.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 20.0!, System.Drawing.FontStyle.Bold)
        Me.TBuscarSSCC.Properties.Appearance.Options.UseBackColor = True
        Me.TBuscarSSCC.Properties.Appearance.Options.UseFont = True
        Me.TBuscarSSCC.Size = New System.Drawing.Size(371, 40)
        Me.TBuscarSSCC.TabIndex = 3
        '
        'XtraTabPageLogMermas
        '
        Me.XtraTabPageLogMermas.Controls.Add(Me.GridMermas)
        Me.XtraTabPageLogMermas.Controls.Add(Me.PanelControl2)
        Me.XtraTabPageLogMermas.Name = "XtraTabPageLogMermas"
        Me.XtraTabPageLogMermas.Size = New System.Drawing.Size(1232, 507)
        Me.XtraTabPageLogMermas.Text = "LOG Mermas"
        '
        'GridMermas
        '
        Me.GridMermas.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridMermas.Font = New System.Drawing.Font("Tahoma", 14.0!)
        Me.GridMermas.Location = New System.Drawing.Point(0, 64)
        Me.GridMermas.MainView = Me.GridView1
        Me.GridMermas.Name = "GridMermas"
        Me.GridMermas.Size = New System.Drawing.Size(1232, 443)
        Me.GridMermas.TabIndex = 17
        Me.GridMermas.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridView1})
        '
        'GridView1
        '
        Me.GridView1.Appearance.ColumnFilterButton.Font = New System.Drawing.Font("Tahoma", 12.0!)
        Me.GridView1.Appearance.ColumnFilterButton.Options.UseFont = True
        Me.GridView1.GridControl = Me.GridMermas
        Me.GridView1.Name = "GridView1"
        Me.GridView1.OptionsBehavior.AllowAddRows = DevExpress.Utils.DefaultBoolean.[False]
        Me.GridView1.OptionsBehavior.AllowDeleteRows = DevExpress.Utils.DefaultBoolean.[False]
        Me.GridView1.OptionsBehavior.Editable = False
        Me.GridView1.OptionsBehavior.ReadOnly = True
        Me.GridView1.OptionsFind.AlwaysVisible = True
        Me.GridView1.OptionsSelection.MultiSelect = True
        Me.GridView1.OptionsView.ColumnAutoWidth = False
        Me.GridView1.OptionsView.ShowAutoFilterRow = True
        Me.GridView1.OptionsView.ShowFooter = True
        Me.GridView1.OptionsView.ShowGroupPanel = False
        Me.GridView1.VertScrollTipFieldName = "COD_FACTURA"
        '
        'PanelControl2
        '
        Me.PanelControl2.Controls.Add(Me.BBorrarRegistroMerma)
        Me.PanelControl2.Controls.Add(Me.BRehacerLogMermas)
        Me.PanelControl2.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelControl2.Location = New System.Drawing.Point(0, 0)
        Me.PanelControl2.Name = "PanelControl2"
        Me.PanelControl2.Size = New System.Drawing.Size(1232, 64)
        Me.PanelControl2.TabIndex = 5
        '
        'BBorrarRegistroMerma
        '
        Me.BBorrarRegistroMerma.Appearance.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Bold)
        Me.BBorrarRegistroMerma.Appearance.Options.UseFont = True
        Me.BBorrarRegistroMerma.ImageOptions.Image = CType(resources.GetObject("BBorrarRegistroMerma.ImageOptions.Image"), System.Drawing.Image)
        Me.BBorrarRegistroMerma.ImageOptions.ImageToTextAlignment = DevExpress.XtraEditors.ImageAlignToText.LeftCenter
        Me.BBorrarRegistroMerma.ImageOptions.Location = DevExpress.XtraEditors.ImageLocation.MiddleCenter
        Me.BBorrarRegistroMerma.Location = New System.Drawing.Point(165, 6)
        Me.BBorrarRegistroMerma.Name = "BBorrarRegistroMerma"
        Me.BBorrarRegistroMerma.Size = New System.Drawing.Size(191, 48)
        Me.BBorrarRegistroMerma.TabIndex = 14
        Me.BBorrarRegistroMerma.Text = "Borrar merma"
        '
        'BRehacerLogMermas
        '
        Me.BRehacerLogMermas.Appearance.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Bold)
        Me.BRehacerLogMermas.Appearance.Options.UseFont = True
        Me.BRehacerLogMermas.ImageOptions.Image = CType(resources.GetObject("BRehacerLogMermas.ImageOptions.Image"), System.Drawing.Image)
        Me.BRehacerLogMermas.ImageOptions.ImageToTextAlignment = DevExpress.XtraEditors.ImageAlignToText.LeftCenter
        Me.BRehacerLogMermas.ImageOptions.Location = DevExpress.XtraEditors.ImageLocation.MiddleCenter
        Me.BRehacerLogMermas.Location = New System.Drawing.Point(9, 7)
        Me.BRehacerLogMermas.Name = "BRehacerLogMermas"
        Me.BRehacerLogMermas.Size = New System.Drawing.Size(49, 48)
        Me.BRehacerLogMermas.TabIndex = 13
        '
        'PanelLineas
        '
        Me.PanelLineas.Controls.Add(Me.PanelLineaProd_1)
        Me.PanelLineas.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelLineas.Location = New System.Drawing.Point(3, 74)
        Me.PanelLineas.Name = "PanelLineas"
        Me.PanelLineas.Size = New System.Drawing.Size(1234, 101)
        Me.PanelLineas.TabIndex = 9
        '
        'PanelLineaProd_1
        '
        Me.PanelLineaProd_1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.PanelLineaProd_1.Controls.Add(Me.LOT_1)
        Me.PanelLineaProd_1.Controls.Add(Me.BLineaProd_1)
        Me.PanelLineaProd_1.Location = New System.Drawing.Point(5, 3)
        Me.PanelLineaProd_1.Name = "PanelLineaProd_1"
        Me.PanelLineaProd_1.Size = New System.Drawing.Size(133, 93)
        Me.PanelLineaProd_1.TabIndex = 8
        '
        'LOT_1
        '
        Me.LOT_1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LOT_1.Appearance.Font = New System.Drawing.Font("Tahoma", 12.0!)
        Me.LOT_1.Appearance.Options.UseFont = True
        Me.LOT_1.Appearance.Options.UseTextOptions = True
        Me.LOT_1.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.LOT_1.Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.LOT_1.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.LOT_1.Location = New System.Drawing.Point(5, 61)
        Me.LOT_1.Name = "LOT_1"
        Me.LOT_1.Size = New System.Drawing.Size(122, 27)
        Me.LOT_1.TabIndex = 1
        Me.LOT_1.Text = "OT-00001"
        '
        'BLineaProd_1
        '
        Me.BLineaProd_1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BLineaProd_1.Appearance.Font = New System.Drawing.Font("Tahoma", 20.0!, System.Drawing.FontStyle.Bold)
        Me.BLineaProd_1.Appearance.Options.UseFont = True
        Me.BLineaProd_1.Location = New System.Drawing.Point(5, 5)
        Me.BLineaProd_1.Name = "BLineaProd_1"
        Me.BLineaProd_1.Size = New System.Drawing.Size(122, 50)
        Me.BLineaProd_1.TabIndex = 0
        Me.BLineaProd_1.Text = "L01"
        '
        'PanelLineaActual
        '
        Me.PanelLineaActual.Controls.Add(Me.ChVerOtsFinalizadas)
        Me.PanelLineaActual.Controls.Add(Me.LkgFaltan)
        Me.PanelLineaActual.Controls.Add(Me.LabelControl18)
        Me.PanelLineaActual.Controls.Add(Me.LkgConsumidos)
        Me.PanelLineaActual.Controls.Add(Me.LabelControl2)
        Me.PanelLineaActual.Controls.Add(Me.LOP)
        Me.PanelLineaActual.Controls.Add(Me.LOT)
        Me.PanelLineaActual.Controls.Add(Me.LabelControl6)
        Me.PanelLineaActual.Controls.Add(Me.BCambiarOT)
        Me.PanelLineaActual.Controls.Add(Me.LNombreArticuloLinea)
        Me.PanelLineaActual.Controls.Add(Me.LCodArticuloLinea)
        Me.PanelLineaActual.Controls.Add(Me.LabelControl13)
        Me.PanelLineaActual.Controls.Add(Me.LLineaActual)
        Me.PanelLineaActual.Controls.Add(Me.LabelControl5)
        Me.PanelLineaActual.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelLineaActual.Location = New System.Drawing.Point(3, 175)
        Me.PanelLineaActual.Name = "PanelLineaActual"
        Me.PanelLineaActual.Size = New System.Drawing.Size(1234, 83)
        Me.PanelLineaActual.TabIndex = 10
        '
        'ChVerOtsFinalizadas
        '
        Me.ChVerOtsFinalizadas.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ChVerOtsFinalizadas.Location = New System.Drawing.Point(856, 3)
        Me.ChVerOtsFinalizadas.Name = "ChVerOtsFinalizadas"
        Me.ChVerOtsFinalizadas.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.ChVerOtsFinalizadas.Properties.Appearance.Options.UseFont = True
        Me.ChVerOtsFinalizadas.Properties.Caption = "VER OO.TT. FINALIZADAS"
        Me.ChVerOtsFinalizadas.Size = New System.Drawing.Size(167, 20)
        Me.ChVerOtsFinalizadas.TabIndex = 18
        '
        'LkgFaltan
        '
        Me.LkgFaltan.Appearance.Font = New System.Drawing.Font("Tahoma", 20.0!, System.Drawing.FontStyle.Bold)
        Me.LkgFaltan.Appearance.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.LkgFaltan.Appearance.Options.UseFont = True
        Me.LkgFaltan.Appearance.Options.UseForeColor = True
        Me.LkgFaltan.Location = New System.Drawing.Point(804, 47)
        Me.LkgFaltan.Name = "LkgFaltan"
        Me.LkgFaltan.Size = New System.Drawing.Size(100, 33)
        Me.LkgFaltan.TabIndex = 17
        Me.LkgFaltan.Text = "0.00 kg"
        '
        'LabelControl18
        '
        Me.LabelControl18.Appearance.Font = New System.Drawing.Font("Tahoma", 10.0!)
        Me.LabelControl18.Appearance.Options.UseFont = True
        Me.LabelControl18.Location = New System.Drawing.Point(732, 54)
        Me.LabelControl18.Name = "LabelControl18"
        Me.LabelControl18.Size = New System.Drawing.Size(66, 16)
        Me.LabelControl18.TabIndex = 16
        Me.LabelControl18.Text = "M.P. FALTA"
        '
        'LkgConsumidos
        '
        Me.LkgConsumidos.Appearance.Font = New System.Drawing.Font("Tahoma", 20.0!, System.Drawing.FontStyle.Bold)
        Me.LkgConsumidos.Appearance.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.LkgConsumidos.Appearance.Options.UseFont = True
        Me.LkgConsumidos.Appearance.Options.UseForeColor = True
        Me.LkgConsumidos.Location = New System.Drawing.Point(404, 47)
        Me.LkgConsumidos.Name = "LkgConsumidos"
        Me.LkgConsumidos.Size = New System.Drawing.Size(232, 33)
        Me.LkgConsumidos.TabIndex = 15
        Me.LkgConsumidos.Text = "0.00 kg / 0.00 kg"
        '
        'LabelControl2
        '
        Me.LabelControl2.Appearance.Font = New System.Drawing.Font("Tahoma", 10.0!)
        Me.LabelControl2.Appearance.Options.UseFont = True
        Me.LabelControl2.Location = New System.Drawing.Point(299, 56)
        Me.LabelControl2.Name = "LabelControl2"
        Me.LabelControl2.Size = New System.Drawing.Size(100, 16)
        Me.LabelControl2.TabIndex = 14
        Me.LabelControl2.Text = "M.P. CONSUMIDA"
        '
        'LOP
        '
        Me.LOP.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.LOP.Appearance.Options.UseFont = True
        Me.LOP.Location = New System.Drawing.Point(544, 5)
        Me.LOP.Name = "LOP"
        Me.LOP.Size = New System.Drawing.Size(20, 14)
        Me.LOP.TabIndex = 13
        Me.LOP.Text = "OP-"
        '
        'LOT
        '
        Me.LOT.Appearance.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.LOT.Appearance.Options.UseFont = True
        Me.LOT.Location = New System.Drawing.Point(404, 3)
        Me.LOT.Name = "LOT"
        Me.LOT.Size = New System.Drawing.Size(97, 19)
        Me.LOT.TabIndex = 12
        Me.LOT.Text = "OT-XXXXXX"
        '
        'LabelControl6
        '
        Me.LabelControl6.Appearance.Font = New System.Drawing.Font("Tahoma", 10.0!)
        Me.LabelControl6.Appearance.Options.UseFont = True
        Me.LabelControl6.Location = New System.Drawing.Point(299, 6)
        Me.LabelControl6.Name = "LabelControl6"
        Me.LabelControl6.Size = New System.Drawing.Size(25, 16)
        Me.LabelControl6.TabIndex = 11
        Me.LabelControl6.Text = "O.T."
        '
        'BCambiarOT
        '
        Me.BCambiarOT.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BCambiarOT.Appearance.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Bold)
        Me.BCambiarOT.Appearance.Options.UseFont = True
        Me.BCambiarOT.ImageOptions.Image = CType(resources.GetObject("BCambiarOT.ImageOptions.Image"), System.Drawing.Image)
        Me.BCambiarOT.Location = New System.Drawing.Point(1045, 2)
        Me.BCambiarOT.Name = "BCambiarOT"
        Me.BCambiarOT.Size = New System.Drawing.Size(184, 41)
        Me.BCambiarOT.TabIndex = 10
        Me.BCambiarOT.Text = "Asignar a otra O.T."
        '
        'LNombreArticuloLinea
        '
        Me.LNombreArticuloLinea.Appearance.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.LNombreArticuloLinea.Appearance.ForeColor = System.Drawing.Color.Green
        Me.LNombreArticuloLinea.Appearance.Options.UseFont = True
        Me.LNombreArticuloLinea.Appearance.Options.UseForeColor = True
        Me.LNombreArticuloLinea.Location = New System.Drawing.Point(467, 24)
        Me.LNombreArticuloLinea.Name = "LNombreArticuloLinea"
        Me.LNombreArticuloLinea.Size = New System.Drawing.Size(69, 19)
        Me.LNombreArticuloLinea.TabIndex = 9
        Me.LNombreArticuloLinea.Text = "CADERA"
        '
        'LCodArticuloLinea
        '
        Me.LCodArticuloLinea.Appearance.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.LCodArticuloLinea.Appearance.ForeColor = System.Drawing.Color.Green
        Me.LCodArticuloLinea.Appearance.Options.UseFont = True
        Me.LCodArticuloLinea.Appearance.Options.UseForeColor = True
        Me.LCodArticuloLinea.Location = New System.Drawing.Point(403, 24)
        Me.LCodArticuloLinea.Name = "LCodArticuloLinea"
        Me.LCodArticuloLinea.Size = New System.Drawing.Size(50, 19)
        Me.LCodArticuloLinea.TabIndex = 8
        Me.LCodArticuloLinea.Text = "12200"
        '
        'LabelControl13
        '
        Me.LabelControl13.Appearance.Font = New System.Drawing.Font("Tahoma", 10.0!)
        Me.LabelControl13.Appearance.Options.UseFont = True
        Me.LabelControl13.Location = New System.Drawing.Point(299, 27)
        Me.LabelControl13.Name = "LabelControl13"
        Me.LabelControl13.Size = New System.Drawing.Size(84, 16)
        Me.LabelControl13.TabIndex = 7
        Me.LabelControl13.Text = "PRODUCIENDO"
        '
        'LLineaActual
        '
        Me.LLineaActual.Appearance.Font = New System.Drawing.Font("Tahoma", 20.0!, System.Drawing.FontStyle.Bold)
        Me.LLineaActual.Appearance.Options.UseFont = True
        Me.LLineaActual.Location = New System.Drawing.Point(212, 6)
        Me.LLineaActual.Name = "LLineaActual"
        Me.LLineaActual.Size = New System.Drawing.Size(49, 33)
        Me.LLineaActual.TabIndex = 2
        Me.LLineaActual.Text = "L01"
        '
        'LabelControl5
        '
        Me.LabelControl5.Appearance.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.LabelControl5.Appearance.Options.UseFont = True
        Me.LabelControl5.Location = New System.Drawing.Point(10, 15)
        Me.LabelControl5.Name = "LabelControl5"
        Me.LabelControl5.Size = New System.Drawing.Size(183, 19)
        Me.LabelControl5.TabIndex = 1
        Me.LabelControl5.Text = "LINEA SELECCIONADA"
        '
        'TimerOK
        '
        Me.TimerOK.Interval = 3000
        '
        'BOtrasEntradas
        '
        Me.BOtrasEntradas.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BOtrasEntradas.Appearance.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Bold)
        Me.BOtrasEntradas.Appearance.Options.UseFont = True
        Me.BOtrasEntradas.ImageOptions.SvgImage = CType(resources.GetObject("SimpleButton1.ImageOptions.SvgImage"), DevExpress.Utils.Svg.SvgImage)
        Me.BOtrasEntradas.Location = New System.Drawing.Point(1067, 192)
        Me.BOtrasEntradas.Name = "BOtrasEntradas"
        Me.BOtrasEntradas.Size = New System.Drawing.Size(154, 45)
        Me.BOtrasEntradas.TabIndex = 30
        Me.BOtrasEntradas.Text = "OTRAS" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "ENTRADAS"
        Me.BOtrasEntradas.ToolTip = "Crear nuevo lote para la PLU"
        '
        'FEntradaTransformacion
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1240, 796)
        Me.Controls.Add(Me.XtraTabC)
        Me.Controls.Add(Me.PanelLineaActual)
        Me.Controls.Add(Me.PanelLineas)
        Me.Controls.Add(Me.PanelTop)
        Me.KeyPreview = True
        Me.Name = "FEntradaTransformacion"
        Me.Padding = New System.Windows.Forms.Padding(3)
        Me.Text = "Entrada a transformación"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.PanelTop, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelTop.ResumeLayout(False)
        Me.PanelTop.PerformLayout()
        CType(Me.XtraTabC, System.ComponentModel.ISupportInitialize).EndInit()
        Me.XtraTabC.ResumeLayout(False)
        Me.XtraTabPageRegistro.ResumeLayout(False)
        CType(Me.PanelControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelControl1.ResumeLayout(False)
        Me.PanelControl1.PerformLayout()
        CType(Me.PanelDatosId, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelDatosId.ResumeLayout(False)
        Me.PanelDatosId.PerformLayout()
        CType(Me.PanelId, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelId.ResumeLayout(False)
        Me.PanelId.PerformLayout()
        CType(Me.TId.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PanelInfo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.XtraTabPageRegistroNat.ResumeLayout(False)
        CType(Me.PanelLoteNat, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelLoteNat.ResumeLayout(False)
        Me.PanelLoteNat.PerformLayout()
        CType(Me.PanelDatosIdNat, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelDatosIdNat.ResumeLayout(False)
        CType(Me.SplitContainerDatosIdNat.Panel1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainerDatosIdNat.Panel1.ResumeLayout(False)
        CType(Me.SplitContainerDatosIdNat.Panel2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainerDatosIdNat.Panel2.ResumeLayout(False)
        CType(Me.SplitContainerDatosIdNat, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainerDatosIdNat.ResumeLayout(False)
        CType(Me.PanelDatosMixNat, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelDatosMixNat.ResumeLayout(False)
        Me.PanelDatosMixNat.PerformLayout()
        CType(Me.PanelDatosEspeciasNat, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelDatosEspeciasNat.ResumeLayout(False)
        Me.PanelDatosEspeciasNat.PerformLayout()
        CType(Me.PaneldNat, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PaneldNat.ResumeLayout(False)
        Me.PaneldNat.PerformLayout()
        CType(Me.TIdNat.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.XtraTabPageLotes.ResumeLayout(False)
        CType(Me.GridLotes, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PanelControl3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelControl3.ResumeLayout(False)
        Me.XtraTabPageLog.ResumeLayout(False)
        CType(Me.GridLog, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PanelLogTop, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelLogTop.ResumeLayout(False)
        Me.PanelLogTop.PerformLayout()
        CType(Me.TBuscarSSCC.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.XtraTabPageLogMermas.ResumeLayout(False)
        CType(Me.GridMermas, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PanelControl2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelControl2.ResumeLayout(False)
        CType(Me.PanelLineas, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelLineas.ResumeLayout(False)
        CType(Me.PanelLineaProd_1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelLineaProd_1.ResumeLayout(False)
        CType(Me.PanelLineaActual, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelLineaActual.ResumeLayout(False)
        Me.PanelLineaActual.PerformLayout()
        CType(Me.ChVerOtsFinalizadas.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class

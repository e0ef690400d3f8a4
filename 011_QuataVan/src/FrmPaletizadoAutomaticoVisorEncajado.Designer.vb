<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmPaletizadoAutomaticoVisorEncajado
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmPaletizadoAutomaticoVisorEncajado))
        Dim EditorButtonImageOptions1 As DevExpress.XtraEditors.Controls.EditorButtonImageOptions = New DevExpress.XtraEditors.Controls.EditorButtonImageOptions()
        Dim SerializableAppearanceObject1 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject2 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject3 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject4 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Me.PanelTop = New DevExpress.XtraEditors.PanelControl()
        Me.ChStop = New DevExpress.XtraEditors.CheckButton()
        Me.ChPlay = New DevExpress.XtraEditors.CheckButton()
        Me.BRellenar = New DevExpress.XtraEditors.SimpleButton()
        Me.BDarkSkin = New DevExpress.XtraEditors.SimpleButton()
        Me.BCerrar = New DevExpress.XtraEditors.SimpleButton()
        Me.LLinea = New DevExpress.XtraEditors.LabelControl()
        Me.PanelControl1 = New DevExpress.XtraEditors.PanelControl()
        Me.LHoraActual = New DevExpress.XtraEditors.LabelControl()
        Me.LHoraRefresco = New DevExpress.XtraEditors.LabelControl()
        Me.LPerfil = New DevExpress.XtraEditors.LabelControl()
        Me.LUsuario = New DevExpress.XtraEditors.LabelControl()
        Me.LPuesto = New DevExpress.XtraEditors.LabelControl()
        Me.LDelegacion = New DevExpress.XtraEditors.LabelControl()
        Me.LEmpresa = New DevExpress.XtraEditors.LabelControl()
        Me.XtraTabC = New DevExpress.XtraTab.XtraTabControl()
        Me.XtraTabPageVisor = New DevExpress.XtraTab.XtraTabPage()
        Me.SplitContainerControl1 = New DevExpress.XtraEditors.SplitContainerControl()
        Me.LCajasRecibeDePareja = New DevExpress.XtraEditors.LabelControl()
        Me.BCambiarLinea = New DevExpress.XtraEditors.SimpleButton()
        Me.BFinalizarPalet = New DevExpress.XtraEditors.SimpleButton()
        Me.LObs = New DevExpress.XtraEditors.LabelControl()
        Me.BPaletManual = New DevExpress.XtraEditors.SimpleButton()
        Me.TCajasFaltan = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl9 = New DevExpress.XtraEditors.LabelControl()
        Me.TCajasLeidas = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl7 = New DevExpress.XtraEditors.LabelControl()
        Me.LPicos = New DevExpress.XtraEditors.LabelControl()
        Me.TCajasVacias = New DevExpress.XtraEditors.TextEdit()
        Me.TCajasPrevistas = New DevExpress.XtraEditors.TextEdit()
        Me.LIdPalet = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl4 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl3 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl1 = New DevExpress.XtraEditors.LabelControl()
        Me.GridPalets = New DevExpress.XtraGrid.GridControl()
        Me.GridView2 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.PanelControl3 = New DevExpress.XtraEditors.PanelControl()
        Me.CoCodArticulo = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.TTotalArt = New DevExpress.XtraEditors.TextEdit()
        Me.LCodArticulo = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl6 = New DevExpress.XtraEditors.LabelControl()
        Me.TProdArt = New DevExpress.XtraEditors.TextEdit()
        Me.PrBarTotalOt = New DevExpress.XtraEditors.ProgressBarControl()
        Me.LNombreArticulo = New DevExpress.XtraEditors.LabelControl()
        Me.PanelControl2 = New DevExpress.XtraEditors.PanelControl()
        Me.TTotalLinea = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl5 = New DevExpress.XtraEditors.LabelControl()
        Me.TProdLinea = New DevExpress.XtraEditors.TextEdit()
        Me.PrBarTotalLinea = New DevExpress.XtraEditors.ProgressBarControl()
        Me.LabelControl2 = New DevExpress.XtraEditors.LabelControl()
        Me.XtraTabPageSetup = New DevExpress.XtraTab.XtraTabPage()
        Me.GrDatos = New DevExpress.XtraEditors.GroupControl()
        Me.TLineaForzada = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl8 = New DevExpress.XtraEditors.LabelControl()
        Me.GrParametros = New DevExpress.XtraEditors.GroupControl()
        Me.TLineaProduccion = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl11 = New DevExpress.XtraEditors.LabelControl()
        Me.XtraTabPageLog = New DevExpress.XtraTab.XtraTabPage()
        Me.LLog = New DevExpress.XtraEditors.ListBoxControl()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        Me.LOP = New DevExpress.XtraEditors.LabelControl()
        Me.LFechaProd = New DevExpress.XtraEditors.LabelControl()
        CType(Me.PanelTop, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelTop.SuspendLayout()
        CType(Me.PanelControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelControl1.SuspendLayout()
        CType(Me.XtraTabC, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.XtraTabC.SuspendLayout()
        Me.XtraTabPageVisor.SuspendLayout()
        CType(Me.SplitContainerControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SplitContainerControl1.Panel1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainerControl1.Panel1.SuspendLayout()
        CType(Me.SplitContainerControl1.Panel2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainerControl1.Panel2.SuspendLayout()
        Me.SplitContainerControl1.SuspendLayout()
        CType(Me.TCajasFaltan.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TCajasLeidas.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TCajasVacias.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TCajasPrevistas.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridPalets, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PanelControl3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelControl3.SuspendLayout()
        CType(Me.CoCodArticulo.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TTotalArt.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TProdArt.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PrBarTotalOt.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PanelControl2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelControl2.SuspendLayout()
        CType(Me.TTotalLinea.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TProdLinea.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PrBarTotalLinea.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.XtraTabPageSetup.SuspendLayout()
        CType(Me.GrDatos, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GrDatos.SuspendLayout()
        CType(Me.TLineaForzada.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GrParametros, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GrParametros.SuspendLayout()
        CType(Me.TLineaProduccion.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.XtraTabPageLog.SuspendLayout()
        CType(Me.LLog, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PanelTop
        '
        Me.PanelTop.Controls.Add(Me.LFechaProd)
        Me.PanelTop.Controls.Add(Me.LOP)
        Me.PanelTop.Controls.Add(Me.ChStop)
        Me.PanelTop.Controls.Add(Me.ChPlay)
        Me.PanelTop.Controls.Add(Me.BRellenar)
        Me.PanelTop.Controls.Add(Me.BDarkSkin)
        Me.PanelTop.Controls.Add(Me.BCerrar)
        Me.PanelTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelTop.Location = New System.Drawing.Point(4, 4)
        Me.PanelTop.Name = "PanelTop"
        Me.PanelTop.Padding = New System.Windows.Forms.Padding(4)
        Me.PanelTop.Size = New System.Drawing.Size(1005, 82)
        Me.PanelTop.TabIndex = 1
        '
        'ChStop
        '
        Me.ChStop.Checked = True
        Me.ChStop.GroupIndex = 1
        Me.ChStop.ImageOptions.Location = DevExpress.XtraEditors.ImageLocation.MiddleCenter
        Me.ChStop.ImageOptions.SvgImage = CType(resources.GetObject("ChStop.ImageOptions.SvgImage"), DevExpress.Utils.Svg.SvgImage)
        Me.ChStop.Location = New System.Drawing.Point(208, 5)
        Me.ChStop.Name = "ChStop"
        Me.ChStop.Size = New System.Drawing.Size(58, 72)
        Me.ChStop.TabIndex = 9
        Me.ChStop.Text = "Stop"
        Me.ChStop.ToolTip = "Detener refresco automático"
        '
        'ChPlay
        '
        Me.ChPlay.GroupIndex = 1
        Me.ChPlay.ImageOptions.Location = DevExpress.XtraEditors.ImageLocation.MiddleCenter
        Me.ChPlay.ImageOptions.SvgImage = My.Resources.Resources.gettingstarted
        Me.ChPlay.Location = New System.Drawing.Point(140, 5)
        Me.ChPlay.Name = "ChPlay"
        Me.ChPlay.Size = New System.Drawing.Size(62, 72)
        Me.ChPlay.TabIndex = 8
        Me.ChPlay.TabStop = False
        Me.ChPlay.Text = "Start"
        Me.ChPlay.ToolTip = "Refrescar automaticamente"
        '
        'BRellenar
        '
        Me.BRellenar.Appearance.Font = New System.Drawing.Font("Tahoma", 14.0!)
        Me.BRellenar.Appearance.Options.UseFont = True
        Me.BRellenar.ImageOptions.Location = DevExpress.XtraEditors.ImageLocation.MiddleCenter
        Me.BRellenar.ImageOptions.SvgImage = CType(resources.GetObject("BRellenar.ImageOptions.SvgImage"), DevExpress.Utils.Svg.SvgImage)
        Me.BRellenar.Location = New System.Drawing.Point(5, 5)
        Me.BRellenar.Name = "BRellenar"
        Me.BRellenar.Size = New System.Drawing.Size(94, 72)
        Me.BRellenar.TabIndex = 5
        Me.BRellenar.ToolTip = "(F5) Refrescar datos"
        '
        'BDarkSkin
        '
        Me.BDarkSkin.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BDarkSkin.Appearance.Font = New System.Drawing.Font("Tahoma", 14.0!)
        Me.BDarkSkin.Appearance.Options.UseFont = True
        Me.BDarkSkin.ImageOptions.Location = DevExpress.XtraEditors.ImageLocation.MiddleCenter
        Me.BDarkSkin.ImageOptions.SvgImage = CType(resources.GetObject("BDarkSkin.ImageOptions.SvgImage"), DevExpress.Utils.Svg.SvgImage)
        Me.BDarkSkin.Location = New System.Drawing.Point(755, 5)
        Me.BDarkSkin.Name = "BDarkSkin"
        Me.BDarkSkin.Size = New System.Drawing.Size(62, 72)
        Me.BDarkSkin.TabIndex = 4
        Me.BDarkSkin.ToolTip = "Dark Skin"
        '
        'BCerrar
        '
        Me.BCerrar.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BCerrar.Appearance.Font = New System.Drawing.Font("Tahoma", 14.0!)
        Me.BCerrar.Appearance.Options.UseFont = True
        Me.BCerrar.ImageOptions.SvgImage = CType(resources.GetObject("BCerrar.ImageOptions.SvgImage"), DevExpress.Utils.Svg.SvgImage)
        Me.BCerrar.Location = New System.Drawing.Point(823, 5)
        Me.BCerrar.Name = "BCerrar"
        Me.BCerrar.Size = New System.Drawing.Size(177, 72)
        Me.BCerrar.TabIndex = 1
        Me.BCerrar.Text = "(F11) Cerrar"
        '
        'LLinea
        '
        Me.LLinea.Appearance.Font = New System.Drawing.Font("Tahoma", 20.0!, System.Drawing.FontStyle.Bold)
        Me.LLinea.Appearance.Options.UseFont = True
        Me.LLinea.Location = New System.Drawing.Point(155, 7)
        Me.LLinea.Name = "LLinea"
        Me.LLinea.Size = New System.Drawing.Size(24, 33)
        Me.LLinea.TabIndex = 3
        Me.LLinea.Text = "..."
        '
        'PanelControl1
        '
        Me.PanelControl1.Controls.Add(Me.LHoraActual)
        Me.PanelControl1.Controls.Add(Me.LHoraRefresco)
        Me.PanelControl1.Controls.Add(Me.LPerfil)
        Me.PanelControl1.Controls.Add(Me.LUsuario)
        Me.PanelControl1.Controls.Add(Me.LPuesto)
        Me.PanelControl1.Controls.Add(Me.LDelegacion)
        Me.PanelControl1.Controls.Add(Me.LEmpresa)
        Me.PanelControl1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PanelControl1.Location = New System.Drawing.Point(4, 750)
        Me.PanelControl1.Name = "PanelControl1"
        Me.PanelControl1.Size = New System.Drawing.Size(1005, 33)
        Me.PanelControl1.TabIndex = 5
        '
        'LHoraActual
        '
        Me.LHoraActual.Location = New System.Drawing.Point(860, 10)
        Me.LHoraActual.Name = "LHoraActual"
        Me.LHoraActual.Size = New System.Drawing.Size(53, 13)
        Me.LHoraActual.TabIndex = 6
        Me.LHoraActual.Text = "HoraActual"
        Me.LHoraActual.ToolTip = "Hora actual"
        '
        'LHoraRefresco
        '
        Me.LHoraRefresco.Location = New System.Drawing.Point(774, 10)
        Me.LHoraRefresco.Name = "LHoraRefresco"
        Me.LHoraRefresco.Size = New System.Drawing.Size(66, 13)
        Me.LHoraRefresco.TabIndex = 5
        Me.LHoraRefresco.Text = "HoraRefresco"
        Me.LHoraRefresco.ToolTip = "Hora último refresco"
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
        Me.XtraTabC.Appearance.Font = New System.Drawing.Font("Tahoma", 14.0!)
        Me.XtraTabC.Appearance.Options.UseFont = True
        Me.XtraTabC.AppearancePage.Header.Font = New System.Drawing.Font("Tahoma", 14.0!)
        Me.XtraTabC.AppearancePage.Header.Options.UseFont = True
        Me.XtraTabC.Dock = System.Windows.Forms.DockStyle.Fill
        Me.XtraTabC.Location = New System.Drawing.Point(4, 86)
        Me.XtraTabC.Name = "XtraTabC"
        Me.XtraTabC.SelectedTabPage = Me.XtraTabPageVisor
        Me.XtraTabC.Size = New System.Drawing.Size(1005, 664)
        Me.XtraTabC.TabIndex = 6
        Me.XtraTabC.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.XtraTabPageVisor, Me.XtraTabPageSetup, Me.XtraTabPageLog})
        '
        'XtraTabPageVisor
        '
        Me.XtraTabPageVisor.Appearance.Header.Font = New System.Drawing.Font("Tahoma", 14.0!)
        Me.XtraTabPageVisor.Appearance.Header.Options.UseFont = True
        Me.XtraTabPageVisor.Controls.Add(Me.SplitContainerControl1)
        Me.XtraTabPageVisor.Controls.Add(Me.PanelControl3)
        Me.XtraTabPageVisor.Controls.Add(Me.PanelControl2)
        Me.XtraTabPageVisor.Name = "XtraTabPageVisor"
        Me.XtraTabPageVisor.Padding = New System.Windows.Forms.Padding(4)
        Me.XtraTabPageVisor.Size = New System.Drawing.Size(1003, 629)
        Me.XtraTabPageVisor.Text = "Visor"
        '
        'SplitContainerControl1
        '
        Me.SplitContainerControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainerControl1.Location = New System.Drawing.Point(4, 143)
        Me.SplitContainerControl1.Name = "SplitContainerControl1"
        '
        'SplitContainerControl1.Panel1
        '
        Me.SplitContainerControl1.Panel1.Controls.Add(Me.LCajasRecibeDePareja)
        Me.SplitContainerControl1.Panel1.Controls.Add(Me.BCambiarLinea)
        Me.SplitContainerControl1.Panel1.Controls.Add(Me.BFinalizarPalet)
        Me.SplitContainerControl1.Panel1.Controls.Add(Me.LObs)
        Me.SplitContainerControl1.Panel1.Controls.Add(Me.BPaletManual)
        Me.SplitContainerControl1.Panel1.Controls.Add(Me.TCajasFaltan)
        Me.SplitContainerControl1.Panel1.Controls.Add(Me.LabelControl9)
        Me.SplitContainerControl1.Panel1.Controls.Add(Me.TCajasLeidas)
        Me.SplitContainerControl1.Panel1.Controls.Add(Me.LabelControl7)
        Me.SplitContainerControl1.Panel1.Controls.Add(Me.LPicos)
        Me.SplitContainerControl1.Panel1.Controls.Add(Me.TCajasVacias)
        Me.SplitContainerControl1.Panel1.Controls.Add(Me.TCajasPrevistas)
        Me.SplitContainerControl1.Panel1.Controls.Add(Me.LIdPalet)
        Me.SplitContainerControl1.Panel1.Controls.Add(Me.LabelControl4)
        Me.SplitContainerControl1.Panel1.Controls.Add(Me.LabelControl3)
        Me.SplitContainerControl1.Panel1.Controls.Add(Me.LabelControl1)
        Me.SplitContainerControl1.Panel1.Padding = New System.Windows.Forms.Padding(4)
        Me.SplitContainerControl1.Panel1.Text = "Panel1"
        '
        'SplitContainerControl1.Panel2
        '
        Me.SplitContainerControl1.Panel2.Controls.Add(Me.GridPalets)
        Me.SplitContainerControl1.Panel2.Padding = New System.Windows.Forms.Padding(4)
        Me.SplitContainerControl1.Panel2.Text = "Panel2"
        Me.SplitContainerControl1.Size = New System.Drawing.Size(995, 482)
        Me.SplitContainerControl1.SplitterPosition = 345
        Me.SplitContainerControl1.TabIndex = 19
        '
        'LCajasRecibeDePareja
        '
        Me.LCajasRecibeDePareja.Appearance.Font = New System.Drawing.Font("Tahoma", 14.0!)
        Me.LCajasRecibeDePareja.Appearance.Options.UseFont = True
        Me.LCajasRecibeDePareja.Location = New System.Drawing.Point(63, 76)
        Me.LCajasRecibeDePareja.Name = "LCajasRecibeDePareja"
        Me.LCajasRecibeDePareja.Size = New System.Drawing.Size(24, 23)
        Me.LCajasRecibeDePareja.TabIndex = 87
        Me.LCajasRecibeDePareja.Text = "...."
        '
        'BCambiarLinea
        '
        Me.BCambiarLinea.Appearance.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.BCambiarLinea.Appearance.Options.UseFont = True
        Me.BCambiarLinea.Enabled = False
        Me.BCambiarLinea.Location = New System.Drawing.Point(222, 11)
        Me.BCambiarLinea.Name = "BCambiarLinea"
        Me.BCambiarLinea.Size = New System.Drawing.Size(117, 35)
        Me.BCambiarLinea.TabIndex = 85
        Me.BCambiarLinea.Text = "Cambiar LINEA"
        '
        'BFinalizarPalet
        '
        Me.BFinalizarPalet.Appearance.Font = New System.Drawing.Font("Tahoma", 14.0!, System.Drawing.FontStyle.Bold)
        Me.BFinalizarPalet.Appearance.Options.UseFont = True
        Me.BFinalizarPalet.Enabled = False
        Me.BFinalizarPalet.Location = New System.Drawing.Point(186, 216)
        Me.BFinalizarPalet.Name = "BFinalizarPalet"
        Me.BFinalizarPalet.Size = New System.Drawing.Size(153, 60)
        Me.BFinalizarPalet.TabIndex = 84
        Me.BFinalizarPalet.Text = "Finalizar palet"
        '
        'LObs
        '
        Me.LObs.Appearance.Font = New System.Drawing.Font("Tahoma", 18.0!)
        Me.LObs.Appearance.Options.UseFont = True
        Me.LObs.Location = New System.Drawing.Point(11, 282)
        Me.LObs.Name = "LObs"
        Me.LObs.Size = New System.Drawing.Size(21, 29)
        Me.LObs.TabIndex = 19
        Me.LObs.Text = "..."
        '
        'BPaletManual
        '
        Me.BPaletManual.Appearance.Font = New System.Drawing.Font("Tahoma", 14.0!, System.Drawing.FontStyle.Bold)
        Me.BPaletManual.Appearance.Options.UseFont = True
        Me.BPaletManual.Location = New System.Drawing.Point(8, 216)
        Me.BPaletManual.Name = "BPaletManual"
        Me.BPaletManual.Size = New System.Drawing.Size(157, 60)
        Me.BPaletManual.TabIndex = 18
        Me.BPaletManual.Text = "Palet MANUAL"
        '
        'TCajasFaltan
        '
        Me.TCajasFaltan.EditValue = "88"
        Me.TCajasFaltan.Location = New System.Drawing.Point(267, 105)
        Me.TCajasFaltan.Name = "TCajasFaltan"
        Me.TCajasFaltan.Properties.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TCajasFaltan.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 25.0!)
        Me.TCajasFaltan.Properties.Appearance.Options.UseBackColor = True
        Me.TCajasFaltan.Properties.Appearance.Options.UseFont = True
        Me.TCajasFaltan.Properties.Appearance.Options.UseTextOptions = True
        Me.TCajasFaltan.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.TCajasFaltan.Properties.ReadOnly = True
        Me.TCajasFaltan.Size = New System.Drawing.Size(72, 46)
        Me.TCajasFaltan.TabIndex = 17
        '
        'LabelControl9
        '
        Me.LabelControl9.Appearance.Font = New System.Drawing.Font("Tahoma", 14.0!)
        Me.LabelControl9.Appearance.Options.UseFont = True
        Me.LabelControl9.Location = New System.Drawing.Point(171, 111)
        Me.LabelControl9.Name = "LabelControl9"
        Me.LabelControl9.Size = New System.Drawing.Size(90, 23)
        Me.LabelControl9.TabIndex = 16
        Me.LabelControl9.Text = "A preparar"
        '
        'TCajasLeidas
        '
        Me.TCajasLeidas.EditValue = "88"
        Me.TCajasLeidas.Location = New System.Drawing.Point(93, 105)
        Me.TCajasLeidas.Name = "TCajasLeidas"
        Me.TCajasLeidas.Properties.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TCajasLeidas.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 25.0!)
        Me.TCajasLeidas.Properties.Appearance.Options.UseBackColor = True
        Me.TCajasLeidas.Properties.Appearance.Options.UseFont = True
        Me.TCajasLeidas.Properties.Appearance.Options.UseTextOptions = True
        Me.TCajasLeidas.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.TCajasLeidas.Properties.ReadOnly = True
        Me.TCajasLeidas.Size = New System.Drawing.Size(72, 46)
        Me.TCajasLeidas.TabIndex = 15
        '
        'LabelControl7
        '
        Me.LabelControl7.Appearance.Font = New System.Drawing.Font("Tahoma", 14.0!)
        Me.LabelControl7.Appearance.Options.UseFont = True
        Me.LabelControl7.Location = New System.Drawing.Point(15, 111)
        Me.LabelControl7.Name = "LabelControl7"
        Me.LabelControl7.Size = New System.Drawing.Size(75, 23)
        Me.LabelControl7.TabIndex = 14
        Me.LabelControl7.Text = "Cj. leídas"
        '
        'LPicos
        '
        Me.LPicos.Appearance.Font = New System.Drawing.Font("Tahoma", 18.0!)
        Me.LPicos.Appearance.Options.UseFont = True
        Me.LPicos.Location = New System.Drawing.Point(11, 181)
        Me.LPicos.Name = "LPicos"
        Me.LPicos.Size = New System.Drawing.Size(21, 29)
        Me.LPicos.TabIndex = 13
        Me.LPicos.Text = "..."
        '
        'TCajasVacias
        '
        Me.TCajasVacias.EditValue = "88"
        Me.TCajasVacias.Location = New System.Drawing.Point(267, 53)
        Me.TCajasVacias.Name = "TCajasVacias"
        Me.TCajasVacias.Properties.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.TCajasVacias.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 25.0!)
        Me.TCajasVacias.Properties.Appearance.Options.UseBackColor = True
        Me.TCajasVacias.Properties.Appearance.Options.UseFont = True
        Me.TCajasVacias.Properties.Appearance.Options.UseTextOptions = True
        Me.TCajasVacias.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.TCajasVacias.Properties.ReadOnly = True
        Me.TCajasVacias.Size = New System.Drawing.Size(72, 46)
        Me.TCajasVacias.TabIndex = 12
        '
        'TCajasPrevistas
        '
        Me.TCajasPrevistas.EditValue = "88"
        Me.TCajasPrevistas.Location = New System.Drawing.Point(93, 53)
        Me.TCajasPrevistas.Name = "TCajasPrevistas"
        Me.TCajasPrevistas.Properties.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.TCajasPrevistas.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 25.0!)
        Me.TCajasPrevistas.Properties.Appearance.Options.UseBackColor = True
        Me.TCajasPrevistas.Properties.Appearance.Options.UseFont = True
        Me.TCajasPrevistas.Properties.Appearance.Options.UseTextOptions = True
        Me.TCajasPrevistas.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.TCajasPrevistas.Properties.ReadOnly = True
        Me.TCajasPrevistas.Size = New System.Drawing.Size(72, 46)
        Me.TCajasPrevistas.TabIndex = 11
        '
        'LIdPalet
        '
        Me.LIdPalet.Appearance.Font = New System.Drawing.Font("Tahoma", 14.0!)
        Me.LIdPalet.Appearance.Options.UseFont = True
        Me.LIdPalet.Location = New System.Drawing.Point(154, 18)
        Me.LIdPalet.Name = "LIdPalet"
        Me.LIdPalet.Size = New System.Drawing.Size(18, 23)
        Me.LIdPalet.TabIndex = 10
        Me.LIdPalet.Text = "..."
        '
        'LabelControl4
        '
        Me.LabelControl4.Appearance.Font = New System.Drawing.Font("Tahoma", 14.0!)
        Me.LabelControl4.Appearance.Options.UseFont = True
        Me.LabelControl4.Location = New System.Drawing.Point(177, 57)
        Me.LabelControl4.Name = "LabelControl4"
        Me.LabelControl4.Size = New System.Drawing.Size(78, 23)
        Me.LabelControl4.TabIndex = 9
        Me.LabelControl4.Text = "Cj. vacías"
        '
        'LabelControl3
        '
        Me.LabelControl3.Appearance.Font = New System.Drawing.Font("Tahoma", 14.0!)
        Me.LabelControl3.Appearance.Options.UseFont = True
        Me.LabelControl3.Location = New System.Drawing.Point(15, 57)
        Me.LabelControl3.Name = "LabelControl3"
        Me.LabelControl3.Size = New System.Drawing.Size(72, 23)
        Me.LabelControl3.TabIndex = 8
        Me.LabelControl3.Text = "Previstas"
        '
        'LabelControl1
        '
        Me.LabelControl1.Appearance.Font = New System.Drawing.Font("Tahoma", 14.0!)
        Me.LabelControl1.Appearance.Options.UseFont = True
        Me.LabelControl1.Location = New System.Drawing.Point(15, 18)
        Me.LabelControl1.Name = "LabelControl1"
        Me.LabelControl1.Size = New System.Drawing.Size(123, 23)
        Me.LabelControl1.TabIndex = 7
        Me.LabelControl1.Text = "PALET ACTUAL"
        '
        'GridPalets
        '
        Me.GridPalets.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridPalets.Font = New System.Drawing.Font("Tahoma", 14.0!)
        Me.GridPalets.Location = New System.Drawing.Point(4, 4)
        Me.GridPalets.MainView = Me.GridView2
        Me.GridPalets.Name = "GridPalets"
        Me.GridPalets.Size = New System.Drawing.Size(632, 474)
        Me.GridPalets.TabIndex = 18
        Me.GridPalets.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridView2})
        '
        'GridView2
        '
        Me.GridView2.GridControl = Me.GridPalets
        Me.GridView2.Name = "GridView2"
        Me.GridView2.OptionsBehavior.AllowAddRows = DevExpress.Utils.DefaultBoolean.[False]
        Me.GridView2.OptionsBehavior.AllowDeleteRows = DevExpress.Utils.DefaultBoolean.[False]
        Me.GridView2.OptionsBehavior.Editable = False
        Me.GridView2.OptionsBehavior.[ReadOnly] = True
        Me.GridView2.OptionsCustomization.AllowSort = False
        Me.GridView2.OptionsSelection.MultiSelect = True
        Me.GridView2.OptionsView.ColumnAutoWidth = False
        Me.GridView2.OptionsView.ShowFooter = True
        Me.GridView2.VertScrollTipFieldName = "COD_FACTURA"
        '
        'PanelControl3
        '
        Me.PanelControl3.Controls.Add(Me.CoCodArticulo)
        Me.PanelControl3.Controls.Add(Me.TTotalArt)
        Me.PanelControl3.Controls.Add(Me.LCodArticulo)
        Me.PanelControl3.Controls.Add(Me.LabelControl6)
        Me.PanelControl3.Controls.Add(Me.TProdArt)
        Me.PanelControl3.Controls.Add(Me.PrBarTotalOt)
        Me.PanelControl3.Controls.Add(Me.LNombreArticulo)
        Me.PanelControl3.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelControl3.Location = New System.Drawing.Point(4, 57)
        Me.PanelControl3.Name = "PanelControl3"
        Me.PanelControl3.Size = New System.Drawing.Size(995, 86)
        Me.PanelControl3.TabIndex = 1
        '
        'CoCodArticulo
        '
        Me.CoCodArticulo.Location = New System.Drawing.Point(97, 14)
        Me.CoCodArticulo.Name = "CoCodArticulo"
        Me.CoCodArticulo.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 14.0!)
        Me.CoCodArticulo.Properties.Appearance.Options.UseFont = True
        Me.CoCodArticulo.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo, "", 30, True, True, False, EditorButtonImageOptions1, New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), SerializableAppearanceObject1, SerializableAppearanceObject2, SerializableAppearanceObject3, SerializableAppearanceObject4, "", Nothing, Nothing, DevExpress.Utils.ToolTipAnchor.[Default])})
        Me.CoCodArticulo.Size = New System.Drawing.Size(120, 30)
        Me.CoCodArticulo.TabIndex = 7
        '
        'TTotalArt
        '
        Me.TTotalArt.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TTotalArt.EditValue = "8888"
        Me.TTotalArt.Location = New System.Drawing.Point(890, 5)
        Me.TTotalArt.Name = "TTotalArt"
        Me.TTotalArt.Properties.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TTotalArt.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 25.0!)
        Me.TTotalArt.Properties.Appearance.Options.UseBackColor = True
        Me.TTotalArt.Properties.Appearance.Options.UseFont = True
        Me.TTotalArt.Properties.Appearance.Options.UseTextOptions = True
        Me.TTotalArt.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.TTotalArt.Properties.ReadOnly = True
        Me.TTotalArt.Size = New System.Drawing.Size(100, 46)
        Me.TTotalArt.TabIndex = 11
        '
        'LCodArticulo
        '
        Me.LCodArticulo.Appearance.Font = New System.Drawing.Font("Tahoma", 14.0!)
        Me.LCodArticulo.Appearance.Options.UseFont = True
        Me.LCodArticulo.Location = New System.Drawing.Point(15, 17)
        Me.LCodArticulo.Name = "LCodArticulo"
        Me.LCodArticulo.Size = New System.Drawing.Size(62, 23)
        Me.LCodArticulo.TabIndex = 5
        Me.LCodArticulo.Text = "Artículo"
        '
        'LabelControl6
        '
        Me.LabelControl6.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelControl6.Appearance.Font = New System.Drawing.Font("Tahoma", 14.0!)
        Me.LabelControl6.Appearance.Options.UseFont = True
        Me.LabelControl6.Location = New System.Drawing.Point(861, 17)
        Me.LabelControl6.Name = "LabelControl6"
        Me.LabelControl6.Size = New System.Drawing.Size(21, 23)
        Me.LabelControl6.TabIndex = 10
        Me.LabelControl6.Text = "de"
        '
        'TProdArt
        '
        Me.TProdArt.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TProdArt.EditValue = "8888"
        Me.TProdArt.Location = New System.Drawing.Point(753, 5)
        Me.TProdArt.Name = "TProdArt"
        Me.TProdArt.Properties.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TProdArt.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 25.0!)
        Me.TProdArt.Properties.Appearance.Options.UseBackColor = True
        Me.TProdArt.Properties.Appearance.Options.UseFont = True
        Me.TProdArt.Properties.Appearance.Options.UseTextOptions = True
        Me.TProdArt.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.TProdArt.Properties.ReadOnly = True
        Me.TProdArt.Size = New System.Drawing.Size(100, 46)
        Me.TProdArt.TabIndex = 9
        '
        'PrBarTotalOt
        '
        Me.PrBarTotalOt.Location = New System.Drawing.Point(239, 11)
        Me.PrBarTotalOt.Name = "PrBarTotalOt"
        Me.PrBarTotalOt.Size = New System.Drawing.Size(436, 33)
        Me.PrBarTotalOt.TabIndex = 8
        '
        'LNombreArticulo
        '
        Me.LNombreArticulo.Appearance.Font = New System.Drawing.Font("Tahoma", 14.0!)
        Me.LNombreArticulo.Appearance.Options.UseFont = True
        Me.LNombreArticulo.Location = New System.Drawing.Point(97, 55)
        Me.LNombreArticulo.Name = "LNombreArticulo"
        Me.LNombreArticulo.Size = New System.Drawing.Size(18, 23)
        Me.LNombreArticulo.TabIndex = 6
        Me.LNombreArticulo.Text = "..."
        '
        'PanelControl2
        '
        Me.PanelControl2.Controls.Add(Me.TTotalLinea)
        Me.PanelControl2.Controls.Add(Me.LabelControl5)
        Me.PanelControl2.Controls.Add(Me.TProdLinea)
        Me.PanelControl2.Controls.Add(Me.PrBarTotalLinea)
        Me.PanelControl2.Controls.Add(Me.LLinea)
        Me.PanelControl2.Controls.Add(Me.LabelControl2)
        Me.PanelControl2.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelControl2.Location = New System.Drawing.Point(4, 4)
        Me.PanelControl2.Name = "PanelControl2"
        Me.PanelControl2.Size = New System.Drawing.Size(995, 53)
        Me.PanelControl2.TabIndex = 0
        '
        'TTotalLinea
        '
        Me.TTotalLinea.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TTotalLinea.EditValue = "8888"
        Me.TTotalLinea.Location = New System.Drawing.Point(890, 3)
        Me.TTotalLinea.Name = "TTotalLinea"
        Me.TTotalLinea.Properties.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.TTotalLinea.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 25.0!)
        Me.TTotalLinea.Properties.Appearance.Options.UseBackColor = True
        Me.TTotalLinea.Properties.Appearance.Options.UseFont = True
        Me.TTotalLinea.Properties.Appearance.Options.UseTextOptions = True
        Me.TTotalLinea.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.TTotalLinea.Properties.ReadOnly = True
        Me.TTotalLinea.Size = New System.Drawing.Size(100, 46)
        Me.TTotalLinea.TabIndex = 7
        '
        'LabelControl5
        '
        Me.LabelControl5.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelControl5.Appearance.Font = New System.Drawing.Font("Tahoma", 14.0!)
        Me.LabelControl5.Appearance.Options.UseFont = True
        Me.LabelControl5.Location = New System.Drawing.Point(861, 15)
        Me.LabelControl5.Name = "LabelControl5"
        Me.LabelControl5.Size = New System.Drawing.Size(21, 23)
        Me.LabelControl5.TabIndex = 6
        Me.LabelControl5.Text = "de"
        '
        'TProdLinea
        '
        Me.TProdLinea.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TProdLinea.EditValue = "8888"
        Me.TProdLinea.Location = New System.Drawing.Point(753, 3)
        Me.TProdLinea.Name = "TProdLinea"
        Me.TProdLinea.Properties.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.TProdLinea.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 25.0!)
        Me.TProdLinea.Properties.Appearance.Options.UseBackColor = True
        Me.TProdLinea.Properties.Appearance.Options.UseFont = True
        Me.TProdLinea.Properties.Appearance.Options.UseTextOptions = True
        Me.TProdLinea.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.TProdLinea.Properties.ReadOnly = True
        Me.TProdLinea.Size = New System.Drawing.Size(100, 46)
        Me.TProdLinea.TabIndex = 5
        '
        'PrBarTotalLinea
        '
        Me.PrBarTotalLinea.Location = New System.Drawing.Point(239, 9)
        Me.PrBarTotalLinea.Name = "PrBarTotalLinea"
        Me.PrBarTotalLinea.Size = New System.Drawing.Size(436, 33)
        Me.PrBarTotalLinea.TabIndex = 4
        '
        'LabelControl2
        '
        Me.LabelControl2.Appearance.Font = New System.Drawing.Font("Tahoma", 14.0!)
        Me.LabelControl2.Appearance.Options.UseFont = True
        Me.LabelControl2.Location = New System.Drawing.Point(15, 15)
        Me.LabelControl2.Name = "LabelControl2"
        Me.LabelControl2.Size = New System.Drawing.Size(113, 23)
        Me.LabelControl2.TabIndex = 3
        Me.LabelControl2.Text = "TOTAL LINEA"
        '
        'XtraTabPageSetup
        '
        Me.XtraTabPageSetup.Controls.Add(Me.GrDatos)
        Me.XtraTabPageSetup.Controls.Add(Me.GrParametros)
        Me.XtraTabPageSetup.Name = "XtraTabPageSetup"
        Me.XtraTabPageSetup.Padding = New System.Windows.Forms.Padding(4)
        Me.XtraTabPageSetup.Size = New System.Drawing.Size(1003, 629)
        Me.XtraTabPageSetup.Text = "Setup"
        '
        'GrDatos
        '
        Me.GrDatos.Controls.Add(Me.TLineaForzada)
        Me.GrDatos.Controls.Add(Me.LabelControl8)
        Me.GrDatos.Location = New System.Drawing.Point(11, 160)
        Me.GrDatos.Name = "GrDatos"
        Me.GrDatos.Size = New System.Drawing.Size(568, 137)
        Me.GrDatos.TabIndex = 7
        Me.GrDatos.Text = "Datos"
        '
        'TLineaForzada
        '
        Me.TLineaForzada.Location = New System.Drawing.Point(129, 50)
        Me.TLineaForzada.Name = "TLineaForzada"
        Me.TLineaForzada.Properties.ReadOnly = True
        Me.TLineaForzada.Size = New System.Drawing.Size(272, 20)
        Me.TLineaForzada.TabIndex = 4
        '
        'LabelControl8
        '
        Me.LabelControl8.Location = New System.Drawing.Point(19, 53)
        Me.LabelControl8.Name = "LabelControl8"
        Me.LabelControl8.Size = New System.Drawing.Size(65, 13)
        Me.LabelControl8.TabIndex = 3
        Me.LabelControl8.Text = "Linea forzada"
        '
        'GrParametros
        '
        Me.GrParametros.Controls.Add(Me.TLineaProduccion)
        Me.GrParametros.Controls.Add(Me.LabelControl11)
        Me.GrParametros.Location = New System.Drawing.Point(11, 17)
        Me.GrParametros.Name = "GrParametros"
        Me.GrParametros.Size = New System.Drawing.Size(568, 137)
        Me.GrParametros.TabIndex = 6
        Me.GrParametros.Text = "Parametrización"
        '
        'TLineaProduccion
        '
        Me.TLineaProduccion.Location = New System.Drawing.Point(129, 50)
        Me.TLineaProduccion.Name = "TLineaProduccion"
        Me.TLineaProduccion.Properties.ReadOnly = True
        Me.TLineaProduccion.Size = New System.Drawing.Size(272, 20)
        Me.TLineaProduccion.TabIndex = 4
        '
        'LabelControl11
        '
        Me.LabelControl11.Location = New System.Drawing.Point(19, 53)
        Me.LabelControl11.Name = "LabelControl11"
        Me.LabelControl11.Size = New System.Drawing.Size(77, 13)
        Me.LabelControl11.TabIndex = 3
        Me.LabelControl11.Text = "LineaProduccion"
        '
        'XtraTabPageLog
        '
        Me.XtraTabPageLog.Controls.Add(Me.LLog)
        Me.XtraTabPageLog.Name = "XtraTabPageLog"
        Me.XtraTabPageLog.Padding = New System.Windows.Forms.Padding(4)
        Me.XtraTabPageLog.Size = New System.Drawing.Size(1003, 629)
        Me.XtraTabPageLog.Text = "Log"
        '
        'LLog
        '
        Me.LLog.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LLog.Location = New System.Drawing.Point(4, 4)
        Me.LLog.Name = "LLog"
        Me.LLog.Size = New System.Drawing.Size(995, 621)
        Me.LLog.TabIndex = 1
        '
        'Timer1
        '
        Me.Timer1.Interval = 20000
        '
        'Timer2
        '
        Me.Timer2.Interval = 1000
        '
        'LOP
        '
        Me.LOP.Appearance.Font = New System.Drawing.Font("Tahoma", 30.0!, System.Drawing.FontStyle.Bold)
        Me.LOP.Appearance.Options.UseFont = True
        Me.LOP.Location = New System.Drawing.Point(351, 19)
        Me.LOP.Name = "LOP"
        Me.LOP.Size = New System.Drawing.Size(39, 48)
        Me.LOP.TabIndex = 10
        Me.LOP.Text = "..."
        '
        'LFechaProd
        '
        Me.LFechaProd.Appearance.Font = New System.Drawing.Font("Tahoma", 30.0!, System.Drawing.FontStyle.Bold)
        Me.LFechaProd.Appearance.Options.UseFont = True
        Me.LFechaProd.Location = New System.Drawing.Point(657, 19)
        Me.LFechaProd.Name = "LFechaProd"
        Me.LFechaProd.Size = New System.Drawing.Size(39, 48)
        Me.LFechaProd.TabIndex = 11
        Me.LFechaProd.Text = "..."
        '
        'FrmPaletizadoAutomaticoVisorEncajado
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1013, 787)
        Me.Controls.Add(Me.XtraTabC)
        Me.Controls.Add(Me.PanelControl1)
        Me.Controls.Add(Me.PanelTop)
        Me.Name = "FrmPaletizadoAutomaticoVisorEncajado"
        Me.Padding = New System.Windows.Forms.Padding(4)
        Me.Text = "Encajado: Visor del paletizado automático"
        CType(Me.PanelTop, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelTop.ResumeLayout(False)
        Me.PanelTop.PerformLayout()
        CType(Me.PanelControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelControl1.ResumeLayout(False)
        Me.PanelControl1.PerformLayout()
        CType(Me.XtraTabC, System.ComponentModel.ISupportInitialize).EndInit()
        Me.XtraTabC.ResumeLayout(False)
        Me.XtraTabPageVisor.ResumeLayout(False)
        CType(Me.SplitContainerControl1.Panel1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainerControl1.Panel1.ResumeLayout(False)
        Me.SplitContainerControl1.Panel1.PerformLayout()
        CType(Me.SplitContainerControl1.Panel2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainerControl1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainerControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainerControl1.ResumeLayout(False)
        CType(Me.TCajasFaltan.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TCajasLeidas.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TCajasVacias.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TCajasPrevistas.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridPalets, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PanelControl3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelControl3.ResumeLayout(False)
        Me.PanelControl3.PerformLayout()
        CType(Me.CoCodArticulo.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TTotalArt.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TProdArt.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PrBarTotalOt.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PanelControl2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelControl2.ResumeLayout(False)
        Me.PanelControl2.PerformLayout()
        CType(Me.TTotalLinea.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TProdLinea.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PrBarTotalLinea.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.XtraTabPageSetup.ResumeLayout(False)
        CType(Me.GrDatos, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GrDatos.ResumeLayout(False)
        Me.GrDatos.PerformLayout()
        CType(Me.TLineaForzada.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GrParametros, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GrParametros.ResumeLayout(False)
        Me.GrParametros.PerformLayout()
        CType(Me.TLineaProduccion.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.XtraTabPageLog.ResumeLayout(False)
        CType(Me.LLog, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PanelTop As DevExpress.XtraEditors.PanelControl
    Friend WithEvents BDarkSkin As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents LLinea As DevExpress.XtraEditors.LabelControl
    Friend WithEvents BCerrar As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents PanelControl1 As DevExpress.XtraEditors.PanelControl
    Friend WithEvents LPerfil As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LUsuario As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LPuesto As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LDelegacion As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LEmpresa As DevExpress.XtraEditors.LabelControl
    Friend WithEvents XtraTabC As DevExpress.XtraTab.XtraTabControl
    Friend WithEvents XtraTabPageVisor As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents XtraTabPageSetup As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents XtraTabPageLog As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents LLog As DevExpress.XtraEditors.ListBoxControl
    Friend WithEvents GrParametros As DevExpress.XtraEditors.GroupControl
    Friend WithEvents TLineaProduccion As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelControl11 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents BRellenar As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents PanelControl3 As DevExpress.XtraEditors.PanelControl
    Friend WithEvents TTotalArt As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelControl6 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents TProdArt As DevExpress.XtraEditors.TextEdit
    Friend WithEvents PrBarTotalOt As DevExpress.XtraEditors.ProgressBarControl
    Friend WithEvents LNombreArticulo As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LCodArticulo As DevExpress.XtraEditors.LabelControl
    Friend WithEvents PanelControl2 As DevExpress.XtraEditors.PanelControl
    Friend WithEvents TTotalLinea As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelControl5 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents TProdLinea As DevExpress.XtraEditors.TextEdit
    Friend WithEvents PrBarTotalLinea As DevExpress.XtraEditors.ProgressBarControl
    Friend WithEvents LabelControl2 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents GridPalets As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridView2 As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents LHoraRefresco As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LHoraActual As DevExpress.XtraEditors.LabelControl
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents Timer2 As System.Windows.Forms.Timer
    Friend WithEvents SplitContainerControl1 As DevExpress.XtraEditors.SplitContainerControl
    Friend WithEvents CoCodArticulo As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents LPicos As DevExpress.XtraEditors.LabelControl
    Friend WithEvents TCajasVacias As DevExpress.XtraEditors.TextEdit
    Friend WithEvents TCajasPrevistas As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LIdPalet As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl4 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl3 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl1 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents TCajasFaltan As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelControl9 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents TCajasLeidas As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelControl7 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents BPaletManual As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents ChStop As DevExpress.XtraEditors.CheckButton
    Friend WithEvents ChPlay As DevExpress.XtraEditors.CheckButton
    Friend WithEvents LObs As DevExpress.XtraEditors.LabelControl
    Friend WithEvents BFinalizarPalet As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents GrDatos As DevExpress.XtraEditors.GroupControl
    Friend WithEvents TLineaForzada As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelControl8 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents BCambiarLinea As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents LCajasRecibeDePareja As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LOP As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LFechaProd As DevExpress.XtraEditors.LabelControl
End Class

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmPaletizadoAutomaticoVisor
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmPaletizadoAutomaticoVisor))
        Me.PanelTop = New DevExpress.XtraEditors.PanelControl()
        Me.BSimularPLC = New DevExpress.XtraEditors.SimpleButton()
        Me.BPlcReleer = New DevExpress.XtraEditors.SimpleButton()
        Me.LEstadoPlc = New DevExpress.XtraEditors.LabelControl()
        Me.BDarkSkin = New DevExpress.XtraEditors.SimpleButton()
        Me.LLinea = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl1 = New DevExpress.XtraEditors.LabelControl()
        Me.BCerrar = New DevExpress.XtraEditors.SimpleButton()
        Me.PanelLectura = New DevExpress.XtraEditors.PanelControl()
        Me.TFechaLectura = New DevExpress.XtraEditors.TextEdit()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.TOT = New DevExpress.XtraEditors.TextEdit()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.TTipoCaja = New DevExpress.XtraEditors.TextEdit()
        Me.TNumCajaRobot = New DevExpress.XtraEditors.TextEdit()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.TIdCaja3 = New DevExpress.XtraEditors.TextEdit()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TIdCaja2 = New DevExpress.XtraEditors.TextEdit()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TIdCaja1 = New DevExpress.XtraEditors.TextEdit()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TDatamatrix = New DevExpress.XtraEditors.TextEdit()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.PanelControl1 = New DevExpress.XtraEditors.PanelControl()
        Me.LPvp = New DevExpress.XtraEditors.LabelControl()
        Me.LUltimaLecturaArticuloOK = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl9 = New DevExpress.XtraEditors.LabelControl()
        Me.LCajasTorre = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl7 = New DevExpress.XtraEditors.LabelControl()
        Me.TNombreArticulo = New DevExpress.XtraEditors.TextEdit()
        Me.LCajasPalet = New DevExpress.XtraEditors.LabelControl()
        Me.TCodArticulo = New DevExpress.XtraEditors.TextEdit()
        Me.LUdsCaja = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl4 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl8 = New DevExpress.XtraEditors.LabelControl()
        Me.SplitContainerControl1 = New DevExpress.XtraEditors.SplitContainerControl()
        Me.PanelControl5 = New DevExpress.XtraEditors.PanelControl()
        Me.TSSCC = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl6 = New DevExpress.XtraEditors.LabelControl()
        Me.PanelControl2 = New DevExpress.XtraEditors.PanelControl()
        Me.TLinPedido = New DevExpress.XtraEditors.TextEdit()
        Me.TCodPedido = New DevExpress.XtraEditors.TextEdit()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.TNombreCentro = New DevExpress.XtraEditors.TextEdit()
        Me.TCentro = New DevExpress.XtraEditors.TextEdit()
        Me.TCliente = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl5 = New DevExpress.XtraEditors.LabelControl()
        Me.PanelControl4 = New DevExpress.XtraEditors.PanelControl()
        Me.LTorresTotales = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl3 = New DevExpress.XtraEditors.LabelControl()
        Me.PanelControl3 = New DevExpress.XtraEditors.PanelControl()
        Me.LTorresProducidas = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl2 = New DevExpress.XtraEditors.LabelControl()
        CType(Me.PanelTop, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelTop.SuspendLayout()
        CType(Me.PanelLectura, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelLectura.SuspendLayout()
        CType(Me.TFechaLectura.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TOT.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TTipoCaja.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TNumCajaRobot.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TIdCaja3.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TIdCaja2.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TIdCaja1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TDatamatrix.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PanelControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelControl1.SuspendLayout()
        CType(Me.TNombreArticulo.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TCodArticulo.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SplitContainerControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainerControl1.SuspendLayout()
        CType(Me.PanelControl5, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelControl5.SuspendLayout()
        CType(Me.TSSCC.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PanelControl2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelControl2.SuspendLayout()
        CType(Me.TLinPedido.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TCodPedido.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TNombreCentro.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TCentro.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TCliente.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PanelControl4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelControl4.SuspendLayout()
        CType(Me.PanelControl3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelControl3.SuspendLayout()
        Me.SuspendLayout()
        '
        'PanelTop
        '
        Me.PanelTop.Controls.Add(Me.BSimularPLC)
        Me.PanelTop.Controls.Add(Me.BPlcReleer)
        Me.PanelTop.Controls.Add(Me.LEstadoPlc)
        Me.PanelTop.Controls.Add(Me.BDarkSkin)
        Me.PanelTop.Controls.Add(Me.LLinea)
        Me.PanelTop.Controls.Add(Me.LabelControl1)
        Me.PanelTop.Controls.Add(Me.BCerrar)
        Me.PanelTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelTop.Location = New System.Drawing.Point(4, 4)
        Me.PanelTop.Name = "PanelTop"
        Me.PanelTop.Padding = New System.Windows.Forms.Padding(4)
        Me.PanelTop.Size = New System.Drawing.Size(1064, 82)
        Me.PanelTop.TabIndex = 0
        '
        'BSimularPLC
        '
        Me.BSimularPLC.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BSimularPLC.Appearance.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Bold)
        Me.BSimularPLC.Appearance.Options.UseFont = True
        Me.BSimularPLC.ImageOptions.SvgImage = CType(resources.GetObject("BSimularPLC.ImageOptions.SvgImage"), DevExpress.Utils.Svg.SvgImage)
        Me.BSimularPLC.Location = New System.Drawing.Point(665, 5)
        Me.BSimularPLC.Name = "BSimularPLC"
        Me.BSimularPLC.Size = New System.Drawing.Size(143, 72)
        Me.BSimularPLC.TabIndex = 81
        Me.BSimularPLC.Text = "Simular PLC"
        '
        'BPlcReleer
        '
        Me.BPlcReleer.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BPlcReleer.Appearance.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Bold)
        Me.BPlcReleer.Appearance.Options.UseFont = True
        Me.BPlcReleer.ImageOptions.SvgImage = CType(resources.GetObject("BPlcReleer.ImageOptions.SvgImage"), DevExpress.Utils.Svg.SvgImage)
        Me.BPlcReleer.Location = New System.Drawing.Point(419, 5)
        Me.BPlcReleer.Name = "BPlcReleer"
        Me.BPlcReleer.Size = New System.Drawing.Size(240, 72)
        Me.BPlcReleer.TabIndex = 80
        Me.BPlcReleer.Text = "Volver a leer códigos PLC"
        '
        'LEstadoPlc
        '
        Me.LEstadoPlc.Appearance.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.LEstadoPlc.Appearance.ForeColor = System.Drawing.Color.Red
        Me.LEstadoPlc.Appearance.Options.UseFont = True
        Me.LEstadoPlc.Appearance.Options.UseForeColor = True
        Me.LEstadoPlc.Location = New System.Drawing.Point(222, 34)
        Me.LEstadoPlc.Name = "LEstadoPlc"
        Me.LEstadoPlc.Size = New System.Drawing.Size(122, 19)
        Me.LEstadoPlc.TabIndex = 69
        Me.LEstadoPlc.Text = "PLC DETENIDO"
        '
        'BDarkSkin
        '
        Me.BDarkSkin.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BDarkSkin.Appearance.Font = New System.Drawing.Font("Tahoma", 14.0!)
        Me.BDarkSkin.Appearance.Options.UseFont = True
        Me.BDarkSkin.ImageOptions.Location = DevExpress.XtraEditors.ImageLocation.MiddleCenter
        Me.BDarkSkin.ImageOptions.SvgImage = CType(resources.GetObject("BDarkSkin.ImageOptions.SvgImage"), DevExpress.Utils.Svg.SvgImage)
        Me.BDarkSkin.Location = New System.Drawing.Point(814, 5)
        Me.BDarkSkin.Name = "BDarkSkin"
        Me.BDarkSkin.Size = New System.Drawing.Size(62, 72)
        Me.BDarkSkin.TabIndex = 4
        Me.BDarkSkin.ToolTip = "Dark Skin"
        '
        'LLinea
        '
        Me.LLinea.Appearance.Font = New System.Drawing.Font("Tahoma", 30.0!, System.Drawing.FontStyle.Bold)
        Me.LLinea.Appearance.Options.UseFont = True
        Me.LLinea.Location = New System.Drawing.Point(103, 17)
        Me.LLinea.Name = "LLinea"
        Me.LLinea.Size = New System.Drawing.Size(39, 48)
        Me.LLinea.TabIndex = 3
        Me.LLinea.Text = "..."
        '
        'LabelControl1
        '
        Me.LabelControl1.Appearance.Font = New System.Drawing.Font("Tahoma", 14.0!)
        Me.LabelControl1.Appearance.Options.UseFont = True
        Me.LabelControl1.Location = New System.Drawing.Point(29, 31)
        Me.LabelControl1.Name = "LabelControl1"
        Me.LabelControl1.Size = New System.Drawing.Size(52, 23)
        Me.LabelControl1.TabIndex = 2
        Me.LabelControl1.Text = "LINEA"
        '
        'BCerrar
        '
        Me.BCerrar.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BCerrar.Appearance.Font = New System.Drawing.Font("Tahoma", 14.0!)
        Me.BCerrar.Appearance.Options.UseFont = True
        Me.BCerrar.ImageOptions.SvgImage = CType(resources.GetObject("BCerrar.ImageOptions.SvgImage"), DevExpress.Utils.Svg.SvgImage)
        Me.BCerrar.Location = New System.Drawing.Point(882, 5)
        Me.BCerrar.Name = "BCerrar"
        Me.BCerrar.Size = New System.Drawing.Size(177, 72)
        Me.BCerrar.TabIndex = 1
        Me.BCerrar.Text = "(F11) Cerrar"
        '
        'PanelLectura
        '
        Me.PanelLectura.Controls.Add(Me.TFechaLectura)
        Me.PanelLectura.Controls.Add(Me.Label7)
        Me.PanelLectura.Controls.Add(Me.TOT)
        Me.PanelLectura.Controls.Add(Me.Label6)
        Me.PanelLectura.Controls.Add(Me.TTipoCaja)
        Me.PanelLectura.Controls.Add(Me.TNumCajaRobot)
        Me.PanelLectura.Controls.Add(Me.Label5)
        Me.PanelLectura.Controls.Add(Me.TIdCaja3)
        Me.PanelLectura.Controls.Add(Me.Label4)
        Me.PanelLectura.Controls.Add(Me.TIdCaja2)
        Me.PanelLectura.Controls.Add(Me.Label3)
        Me.PanelLectura.Controls.Add(Me.TIdCaja1)
        Me.PanelLectura.Controls.Add(Me.Label2)
        Me.PanelLectura.Controls.Add(Me.TDatamatrix)
        Me.PanelLectura.Controls.Add(Me.Label1)
        Me.PanelLectura.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelLectura.Location = New System.Drawing.Point(4, 86)
        Me.PanelLectura.Name = "PanelLectura"
        Me.PanelLectura.Size = New System.Drawing.Size(1064, 177)
        Me.PanelLectura.TabIndex = 1
        '
        'TFechaLectura
        '
        Me.TFechaLectura.Location = New System.Drawing.Point(801, 22)
        Me.TFechaLectura.Name = "TFechaLectura"
        Me.TFechaLectura.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 14.0!)
        Me.TFechaLectura.Properties.Appearance.Options.UseFont = True
        Me.TFechaLectura.Properties.ReadOnly = True
        Me.TFechaLectura.Size = New System.Drawing.Size(227, 30)
        Me.TFechaLectura.TabIndex = 14
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Tahoma", 14.0!)
        Me.Label7.Location = New System.Drawing.Point(708, 25)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(72, 23)
        Me.Label7.TabIndex = 13
        Me.Label7.Text = "Lectura"
        '
        'TOT
        '
        Me.TOT.Location = New System.Drawing.Point(801, 58)
        Me.TOT.Name = "TOT"
        Me.TOT.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 14.0!)
        Me.TOT.Properties.Appearance.Options.UseFont = True
        Me.TOT.Properties.ReadOnly = True
        Me.TOT.Size = New System.Drawing.Size(227, 30)
        Me.TOT.TabIndex = 12
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Tahoma", 14.0!)
        Me.Label6.Location = New System.Drawing.Point(708, 61)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(34, 23)
        Me.Label6.TabIndex = 11
        Me.Label6.Text = "OT"
        '
        'TTipoCaja
        '
        Me.TTipoCaja.Location = New System.Drawing.Point(840, 94)
        Me.TTipoCaja.Name = "TTipoCaja"
        Me.TTipoCaja.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 14.0!)
        Me.TTipoCaja.Properties.Appearance.Options.UseFont = True
        Me.TTipoCaja.Properties.ReadOnly = True
        Me.TTipoCaja.Size = New System.Drawing.Size(188, 30)
        Me.TTipoCaja.TabIndex = 10
        '
        'TNumCajaRobot
        '
        Me.TNumCajaRobot.Location = New System.Drawing.Point(801, 94)
        Me.TNumCajaRobot.Name = "TNumCajaRobot"
        Me.TNumCajaRobot.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 14.0!)
        Me.TNumCajaRobot.Properties.Appearance.Options.UseFont = True
        Me.TNumCajaRobot.Properties.ReadOnly = True
        Me.TNumCajaRobot.Size = New System.Drawing.Size(33, 30)
        Me.TNumCajaRobot.TabIndex = 9
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Tahoma", 14.0!)
        Me.Label5.Location = New System.Drawing.Point(708, 97)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(86, 23)
        Me.Label5.TabIndex = 8
        Me.Label5.Text = "Tipo caja"
        '
        'TIdCaja3
        '
        Me.TIdCaja3.Location = New System.Drawing.Point(145, 130)
        Me.TIdCaja3.Name = "TIdCaja3"
        Me.TIdCaja3.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 14.0!)
        Me.TIdCaja3.Properties.Appearance.Options.UseFont = True
        Me.TIdCaja3.Properties.ReadOnly = True
        Me.TIdCaja3.Size = New System.Drawing.Size(549, 30)
        Me.TIdCaja3.TabIndex = 7
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Tahoma", 14.0!)
        Me.Label4.Location = New System.Drawing.Point(25, 133)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(86, 23)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "Id Caja 3"
        '
        'TIdCaja2
        '
        Me.TIdCaja2.Location = New System.Drawing.Point(145, 94)
        Me.TIdCaja2.Name = "TIdCaja2"
        Me.TIdCaja2.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 14.0!)
        Me.TIdCaja2.Properties.Appearance.Options.UseFont = True
        Me.TIdCaja2.Properties.ReadOnly = True
        Me.TIdCaja2.Size = New System.Drawing.Size(549, 30)
        Me.TIdCaja2.TabIndex = 5
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Tahoma", 14.0!)
        Me.Label3.Location = New System.Drawing.Point(25, 97)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(86, 23)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Id Caja 2"
        '
        'TIdCaja1
        '
        Me.TIdCaja1.Location = New System.Drawing.Point(145, 58)
        Me.TIdCaja1.Name = "TIdCaja1"
        Me.TIdCaja1.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 14.0!)
        Me.TIdCaja1.Properties.Appearance.Options.UseFont = True
        Me.TIdCaja1.Properties.ReadOnly = True
        Me.TIdCaja1.Size = New System.Drawing.Size(549, 30)
        Me.TIdCaja1.TabIndex = 3
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 14.0!)
        Me.Label2.Location = New System.Drawing.Point(25, 61)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(86, 23)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Id Caja 1"
        '
        'TDatamatrix
        '
        Me.TDatamatrix.Location = New System.Drawing.Point(145, 22)
        Me.TDatamatrix.Name = "TDatamatrix"
        Me.TDatamatrix.Properties.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TDatamatrix.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 14.0!)
        Me.TDatamatrix.Properties.Appearance.Options.UseBackColor = True
        Me.TDatamatrix.Properties.Appearance.Options.UseFont = True
        Me.TDatamatrix.Properties.ReadOnly = True
        Me.TDatamatrix.Size = New System.Drawing.Size(549, 30)
        Me.TDatamatrix.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 14.0!)
        Me.Label1.Location = New System.Drawing.Point(25, 25)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(101, 23)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Datamatrix"
        '
        'PanelControl1
        '
        Me.PanelControl1.Controls.Add(Me.LPvp)
        Me.PanelControl1.Controls.Add(Me.LUltimaLecturaArticuloOK)
        Me.PanelControl1.Controls.Add(Me.LabelControl9)
        Me.PanelControl1.Controls.Add(Me.LCajasTorre)
        Me.PanelControl1.Controls.Add(Me.LabelControl7)
        Me.PanelControl1.Controls.Add(Me.TNombreArticulo)
        Me.PanelControl1.Controls.Add(Me.LCajasPalet)
        Me.PanelControl1.Controls.Add(Me.TCodArticulo)
        Me.PanelControl1.Controls.Add(Me.LUdsCaja)
        Me.PanelControl1.Controls.Add(Me.LabelControl4)
        Me.PanelControl1.Controls.Add(Me.LabelControl8)
        Me.PanelControl1.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelControl1.Location = New System.Drawing.Point(0, 0)
        Me.PanelControl1.Name = "PanelControl1"
        Me.PanelControl1.Padding = New System.Windows.Forms.Padding(4)
        Me.PanelControl1.Size = New System.Drawing.Size(716, 99)
        Me.PanelControl1.TabIndex = 2
        '
        'LPvp
        '
        Me.LPvp.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.LPvp.Appearance.Font = New System.Drawing.Font("Tahoma", 17.0!, System.Drawing.FontStyle.Bold)
        Me.LPvp.Appearance.ForeColor = System.Drawing.Color.Maroon
        Me.LPvp.Appearance.Options.UseBackColor = True
        Me.LPvp.Appearance.Options.UseFont = True
        Me.LPvp.Appearance.Options.UseForeColor = True
        Me.LPvp.Location = New System.Drawing.Point(175, 3)
        Me.LPvp.Name = "LPvp"
        Me.LPvp.Size = New System.Drawing.Size(46, 28)
        Me.LPvp.TabIndex = 61
        Me.LPvp.Text = "PVP"
        Me.LPvp.Visible = False
        '
        'LUltimaLecturaArticuloOK
        '
        Me.LUltimaLecturaArticuloOK.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.LUltimaLecturaArticuloOK.Appearance.Font = New System.Drawing.Font("Tahoma", 14.0!)
        Me.LUltimaLecturaArticuloOK.Appearance.ForeColor = System.Drawing.Color.Black
        Me.LUltimaLecturaArticuloOK.Appearance.Options.UseBackColor = True
        Me.LUltimaLecturaArticuloOK.Appearance.Options.UseFont = True
        Me.LUltimaLecturaArticuloOK.Appearance.Options.UseForeColor = True
        Me.LUltimaLecturaArticuloOK.Location = New System.Drawing.Point(5, 6)
        Me.LUltimaLecturaArticuloOK.Name = "LUltimaLecturaArticuloOK"
        Me.LUltimaLecturaArticuloOK.Size = New System.Drawing.Size(93, 23)
        Me.LUltimaLecturaArticuloOK.TabIndex = 62
        Me.LUltimaLecturaArticuloOK.Text = "Artículo OK"
        Me.LUltimaLecturaArticuloOK.Visible = False
        '
        'LabelControl9
        '
        Me.LabelControl9.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelControl9.Appearance.Font = New System.Drawing.Font("Tahoma", 12.0!)
        Me.LabelControl9.Appearance.Options.UseFont = True
        Me.LabelControl9.Location = New System.Drawing.Point(618, 6)
        Me.LabelControl9.Name = "LabelControl9"
        Me.LabelControl9.Size = New System.Drawing.Size(75, 19)
        Me.LabelControl9.TabIndex = 56
        Me.LabelControl9.Text = "cajas/torre"
        '
        'LCajasTorre
        '
        Me.LCajasTorre.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LCajasTorre.Appearance.Font = New System.Drawing.Font("Tahoma", 17.0!, System.Drawing.FontStyle.Bold)
        Me.LCajasTorre.Appearance.Options.UseFont = True
        Me.LCajasTorre.Location = New System.Drawing.Point(593, 2)
        Me.LCajasTorre.Name = "LCajasTorre"
        Me.LCajasTorre.Size = New System.Drawing.Size(15, 28)
        Me.LCajasTorre.TabIndex = 55
        Me.LCajasTorre.Text = "0"
        '
        'LabelControl7
        '
        Me.LabelControl7.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelControl7.Appearance.Font = New System.Drawing.Font("Tahoma", 12.0!)
        Me.LabelControl7.Appearance.Options.UseFont = True
        Me.LabelControl7.Location = New System.Drawing.Point(495, 7)
        Me.LabelControl7.Name = "LabelControl7"
        Me.LabelControl7.Size = New System.Drawing.Size(75, 19)
        Me.LabelControl7.TabIndex = 54
        Me.LabelControl7.Text = "cajas/palet"
        '
        'TNombreArticulo
        '
        Me.TNombreArticulo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                   Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TNombreArticulo.EditValue = ""
        Me.TNombreArticulo.Location = New System.Drawing.Point(175, 35)
        Me.TNombreArticulo.Name = "TNombreArticulo"
        Me.TNombreArticulo.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 30.0!)
        Me.TNombreArticulo.Properties.Appearance.Options.UseFont = True
        Me.TNombreArticulo.Properties.ReadOnly = True
        Me.TNombreArticulo.Size = New System.Drawing.Size(532, 54)
        Me.TNombreArticulo.TabIndex = 3
        '
        'LCajasPalet
        '
        Me.LCajasPalet.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LCajasPalet.Appearance.Font = New System.Drawing.Font("Tahoma", 17.0!, System.Drawing.FontStyle.Bold)
        Me.LCajasPalet.Appearance.Options.UseFont = True
        Me.LCajasPalet.Location = New System.Drawing.Point(459, 3)
        Me.LCajasPalet.Name = "LCajasPalet"
        Me.LCajasPalet.Size = New System.Drawing.Size(15, 28)
        Me.LCajasPalet.TabIndex = 53
        Me.LCajasPalet.Text = "0"
        '
        'TCodArticulo
        '
        Me.TCodArticulo.EditValue = ""
        Me.TCodArticulo.Location = New System.Drawing.Point(9, 35)
        Me.TCodArticulo.Name = "TCodArticulo"
        Me.TCodArticulo.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 30.0!)
        Me.TCodArticulo.Properties.Appearance.Options.UseFont = True
        Me.TCodArticulo.Properties.ReadOnly = True
        Me.TCodArticulo.Size = New System.Drawing.Size(160, 54)
        Me.TCodArticulo.TabIndex = 2
        '
        'LUdsCaja
        '
        Me.LUdsCaja.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LUdsCaja.Appearance.Font = New System.Drawing.Font("Tahoma", 17.0!, System.Drawing.FontStyle.Bold)
        Me.LUdsCaja.Appearance.Options.UseFont = True
        Me.LUdsCaja.Location = New System.Drawing.Point(344, 3)
        Me.LUdsCaja.Name = "LUdsCaja"
        Me.LUdsCaja.Size = New System.Drawing.Size(15, 28)
        Me.LUdsCaja.TabIndex = 51
        Me.LUdsCaja.Text = "0"
        '
        'LabelControl4
        '
        Me.LabelControl4.Appearance.Font = New System.Drawing.Font("Tahoma", 14.0!)
        Me.LabelControl4.Appearance.Options.UseFont = True
        Me.LabelControl4.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.Horizontal
        Me.LabelControl4.Location = New System.Drawing.Point(6, 6)
        Me.LabelControl4.Name = "LabelControl4"
        Me.LabelControl4.Size = New System.Drawing.Size(120, 23)
        Me.LabelControl4.TabIndex = 1
        Me.LabelControl4.Text = "Artículo"
        '
        'LabelControl8
        '
        Me.LabelControl8.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelControl8.Appearance.Font = New System.Drawing.Font("Tahoma", 12.0!)
        Me.LabelControl8.Appearance.Options.UseFont = True
        Me.LabelControl8.Location = New System.Drawing.Point(380, 7)
        Me.LabelControl8.Name = "LabelControl8"
        Me.LabelControl8.Size = New System.Drawing.Size(59, 19)
        Me.LabelControl8.TabIndex = 52
        Me.LabelControl8.Text = "uds/caja"
        '
        'SplitContainerControl1
        '
        Me.SplitContainerControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainerControl1.FixedPanel = DevExpress.XtraEditors.SplitFixedPanel.Panel2
        Me.SplitContainerControl1.Location = New System.Drawing.Point(4, 263)
        Me.SplitContainerControl1.Name = "SplitContainerControl1"
        '
        'SplitContainerControl1.Panel1
        '
        Me.SplitContainerControl1.Panel1.Controls.Add(Me.PanelControl5)
        Me.SplitContainerControl1.Panel1.Controls.Add(Me.PanelControl2)
        Me.SplitContainerControl1.Panel1.Controls.Add(Me.PanelControl1)
        Me.SplitContainerControl1.Panel1.Text = "Panel1"
        '
        'SplitContainerControl1.Panel2
        '
        Me.SplitContainerControl1.Panel2.Controls.Add(Me.PanelControl4)
        Me.SplitContainerControl1.Panel2.Controls.Add(Me.PanelControl3)
        Me.SplitContainerControl1.Panel2.Text = "Panel2"
        Me.SplitContainerControl1.Size = New System.Drawing.Size(1064, 368)
        Me.SplitContainerControl1.SplitterPosition = 338
        Me.SplitContainerControl1.TabIndex = 0
        '
        'PanelControl5
        '
        Me.PanelControl5.Controls.Add(Me.TSSCC)
        Me.PanelControl5.Controls.Add(Me.LabelControl6)
        Me.PanelControl5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelControl5.Location = New System.Drawing.Point(0, 260)
        Me.PanelControl5.Name = "PanelControl5"
        Me.PanelControl5.Padding = New System.Windows.Forms.Padding(4)
        Me.PanelControl5.Size = New System.Drawing.Size(716, 108)
        Me.PanelControl5.TabIndex = 4
        '
        'TSSCC
        '
        Me.TSSCC.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                   Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TSSCC.EditValue = ""
        Me.TSSCC.Location = New System.Drawing.Point(6, 35)
        Me.TSSCC.Name = "TSSCC"
        Me.TSSCC.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 30.0!)
        Me.TSSCC.Properties.Appearance.Options.UseFont = True
        Me.TSSCC.Properties.ReadOnly = True
        Me.TSSCC.Size = New System.Drawing.Size(701, 54)
        Me.TSSCC.TabIndex = 7
        '
        'LabelControl6
        '
        Me.LabelControl6.Appearance.Font = New System.Drawing.Font("Tahoma", 14.0!)
        Me.LabelControl6.Appearance.Options.UseFont = True
        Me.LabelControl6.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.Horizontal
        Me.LabelControl6.Dock = System.Windows.Forms.DockStyle.Top
        Me.LabelControl6.Location = New System.Drawing.Point(6, 6)
        Me.LabelControl6.Name = "LabelControl6"
        Me.LabelControl6.Size = New System.Drawing.Size(704, 23)
        Me.LabelControl6.TabIndex = 1
        Me.LabelControl6.Text = "Palet"
        '
        'PanelControl2
        '
        Me.PanelControl2.Controls.Add(Me.TLinPedido)
        Me.PanelControl2.Controls.Add(Me.TCodPedido)
        Me.PanelControl2.Controls.Add(Me.Label8)
        Me.PanelControl2.Controls.Add(Me.TNombreCentro)
        Me.PanelControl2.Controls.Add(Me.TCentro)
        Me.PanelControl2.Controls.Add(Me.TCliente)
        Me.PanelControl2.Controls.Add(Me.LabelControl5)
        Me.PanelControl2.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelControl2.Location = New System.Drawing.Point(0, 99)
        Me.PanelControl2.Name = "PanelControl2"
        Me.PanelControl2.Padding = New System.Windows.Forms.Padding(4)
        Me.PanelControl2.Size = New System.Drawing.Size(716, 161)
        Me.PanelControl2.TabIndex = 3
        '
        'TLinPedido
        '
        Me.TLinPedido.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TLinPedido.EditValue = ""
        Me.TLinPedido.Location = New System.Drawing.Point(652, 95)
        Me.TLinPedido.Name = "TLinPedido"
        Me.TLinPedido.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 30.0!)
        Me.TLinPedido.Properties.Appearance.Options.UseFont = True
        Me.TLinPedido.Properties.ReadOnly = True
        Me.TLinPedido.Size = New System.Drawing.Size(55, 54)
        Me.TLinPedido.TabIndex = 9
        Me.TLinPedido.ToolTip = "Línea de pedido"
        '
        'TCodPedido
        '
        Me.TCodPedido.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                   Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TCodPedido.EditValue = ""
        Me.TCodPedido.Location = New System.Drawing.Point(302, 95)
        Me.TCodPedido.Name = "TCodPedido"
        Me.TCodPedido.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 30.0!)
        Me.TCodPedido.Properties.Appearance.Options.UseFont = True
        Me.TCodPedido.Properties.ReadOnly = True
        Me.TCodPedido.Size = New System.Drawing.Size(344, 54)
        Me.TCodPedido.TabIndex = 8
        Me.TCodPedido.ToolTip = "Pedido"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Tahoma", 14.0!)
        Me.Label8.Location = New System.Drawing.Point(218, 112)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(66, 23)
        Me.Label8.TabIndex = 7
        Me.Label8.Text = "Pedido"
        '
        'TNombreCentro
        '
        Me.TNombreCentro.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                   Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TNombreCentro.EditValue = ""
        Me.TNombreCentro.Location = New System.Drawing.Point(302, 35)
        Me.TNombreCentro.Name = "TNombreCentro"
        Me.TNombreCentro.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 30.0!)
        Me.TNombreCentro.Properties.Appearance.Options.UseFont = True
        Me.TNombreCentro.Properties.ReadOnly = True
        Me.TNombreCentro.Size = New System.Drawing.Size(405, 54)
        Me.TNombreCentro.TabIndex = 6
        Me.TNombreCentro.ToolTip = "Plataforma"
        '
        'TCentro
        '
        Me.TCentro.EditValue = ""
        Me.TCentro.Location = New System.Drawing.Point(175, 35)
        Me.TCentro.Name = "TCentro"
        Me.TCentro.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 30.0!)
        Me.TCentro.Properties.Appearance.Options.UseFont = True
        Me.TCentro.Properties.ReadOnly = True
        Me.TCentro.Size = New System.Drawing.Size(121, 54)
        Me.TCentro.TabIndex = 5
        Me.TCentro.ToolTip = "Centro"
        '
        'TCliente
        '
        Me.TCliente.EditValue = ""
        Me.TCliente.Location = New System.Drawing.Point(9, 35)
        Me.TCliente.Name = "TCliente"
        Me.TCliente.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 30.0!)
        Me.TCliente.Properties.Appearance.Options.UseFont = True
        Me.TCliente.Properties.ReadOnly = True
        Me.TCliente.Size = New System.Drawing.Size(160, 54)
        Me.TCliente.TabIndex = 4
        Me.TCliente.ToolTip = "Cliente"
        '
        'LabelControl5
        '
        Me.LabelControl5.Appearance.Font = New System.Drawing.Font("Tahoma", 14.0!)
        Me.LabelControl5.Appearance.Options.UseFont = True
        Me.LabelControl5.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.Horizontal
        Me.LabelControl5.Dock = System.Windows.Forms.DockStyle.Top
        Me.LabelControl5.Location = New System.Drawing.Point(6, 6)
        Me.LabelControl5.Name = "LabelControl5"
        Me.LabelControl5.Size = New System.Drawing.Size(704, 23)
        Me.LabelControl5.TabIndex = 1
        Me.LabelControl5.Text = "Cliente"
        '
        'PanelControl4
        '
        Me.PanelControl4.Controls.Add(Me.LTorresTotales)
        Me.PanelControl4.Controls.Add(Me.LabelControl3)
        Me.PanelControl4.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelControl4.Location = New System.Drawing.Point(0, 173)
        Me.PanelControl4.Name = "PanelControl4"
        Me.PanelControl4.Padding = New System.Windows.Forms.Padding(4)
        Me.PanelControl4.Size = New System.Drawing.Size(338, 176)
        Me.PanelControl4.TabIndex = 4
        '
        'LTorresTotales
        '
        Me.LTorresTotales.Appearance.Font = New System.Drawing.Font("Tahoma", 80.0!, System.Drawing.FontStyle.Bold)
        Me.LTorresTotales.Appearance.Options.UseFont = True
        Me.LTorresTotales.Appearance.Options.UseTextOptions = True
        Me.LTorresTotales.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.LTorresTotales.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.Horizontal
        Me.LTorresTotales.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LTorresTotales.Location = New System.Drawing.Point(6, 29)
        Me.LTorresTotales.Name = "LTorresTotales"
        Me.LTorresTotales.Size = New System.Drawing.Size(326, 141)
        Me.LTorresTotales.TabIndex = 2
        Me.LTorresTotales.Text = "0"
        '
        'LabelControl3
        '
        Me.LabelControl3.Appearance.Font = New System.Drawing.Font("Tahoma", 14.0!)
        Me.LabelControl3.Appearance.Options.UseFont = True
        Me.LabelControl3.Appearance.Options.UseTextOptions = True
        Me.LabelControl3.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.LabelControl3.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.Horizontal
        Me.LabelControl3.Dock = System.Windows.Forms.DockStyle.Top
        Me.LabelControl3.Location = New System.Drawing.Point(6, 6)
        Me.LabelControl3.Name = "LabelControl3"
        Me.LabelControl3.Size = New System.Drawing.Size(326, 23)
        Me.LabelControl3.TabIndex = 1
        Me.LabelControl3.Text = "Torres totales O.T."
        '
        'PanelControl3
        '
        Me.PanelControl3.Controls.Add(Me.LTorresProducidas)
        Me.PanelControl3.Controls.Add(Me.LabelControl2)
        Me.PanelControl3.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelControl3.Location = New System.Drawing.Point(0, 0)
        Me.PanelControl3.Name = "PanelControl3"
        Me.PanelControl3.Padding = New System.Windows.Forms.Padding(4)
        Me.PanelControl3.Size = New System.Drawing.Size(338, 173)
        Me.PanelControl3.TabIndex = 3
        '
        'LTorresProducidas
        '
        Me.LTorresProducidas.Appearance.Font = New System.Drawing.Font("Tahoma", 80.0!, System.Drawing.FontStyle.Bold)
        Me.LTorresProducidas.Appearance.Options.UseFont = True
        Me.LTorresProducidas.Appearance.Options.UseTextOptions = True
        Me.LTorresProducidas.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.LTorresProducidas.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.Horizontal
        Me.LTorresProducidas.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LTorresProducidas.Location = New System.Drawing.Point(6, 29)
        Me.LTorresProducidas.Name = "LTorresProducidas"
        Me.LTorresProducidas.Size = New System.Drawing.Size(326, 138)
        Me.LTorresProducidas.TabIndex = 1
        Me.LTorresProducidas.Text = "0"
        '
        'LabelControl2
        '
        Me.LabelControl2.Appearance.Font = New System.Drawing.Font("Tahoma", 14.0!)
        Me.LabelControl2.Appearance.Options.UseFont = True
        Me.LabelControl2.Appearance.Options.UseTextOptions = True
        Me.LabelControl2.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.LabelControl2.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.Horizontal
        Me.LabelControl2.Dock = System.Windows.Forms.DockStyle.Top
        Me.LabelControl2.Location = New System.Drawing.Point(6, 6)
        Me.LabelControl2.Name = "LabelControl2"
        Me.LabelControl2.Size = New System.Drawing.Size(326, 23)
        Me.LabelControl2.TabIndex = 0
        Me.LabelControl2.Text = "Torres producidas O.T."
        '
        'FrmPaletizadoAutomaticoVisor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1072, 635)
        Me.Controls.Add(Me.SplitContainerControl1)
        Me.Controls.Add(Me.PanelLectura)
        Me.Controls.Add(Me.PanelTop)
        Me.KeyPreview = True
        Me.MinimizeBox = False
        Me.Name = "FrmPaletizadoAutomaticoVisor"
        Me.Padding = New System.Windows.Forms.Padding(4)
        Me.Text = "Visor del paletizado automático"
        CType(Me.PanelTop, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelTop.ResumeLayout(False)
        Me.PanelTop.PerformLayout()
        CType(Me.PanelLectura, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelLectura.ResumeLayout(False)
        Me.PanelLectura.PerformLayout()
        CType(Me.TFechaLectura.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TOT.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TTipoCaja.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TNumCajaRobot.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TIdCaja3.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TIdCaja2.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TIdCaja1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TDatamatrix.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PanelControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelControl1.ResumeLayout(False)
        Me.PanelControl1.PerformLayout()
        CType(Me.TNombreArticulo.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TCodArticulo.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SplitContainerControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainerControl1.ResumeLayout(False)
        CType(Me.PanelControl5, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelControl5.ResumeLayout(False)
        CType(Me.TSSCC.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PanelControl2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelControl2.ResumeLayout(False)
        Me.PanelControl2.PerformLayout()
        CType(Me.TLinPedido.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TCodPedido.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TNombreCentro.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TCentro.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TCliente.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PanelControl4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelControl4.ResumeLayout(False)
        CType(Me.PanelControl3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelControl3.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PanelTop As DevExpress.XtraEditors.PanelControl
    Friend WithEvents BCerrar As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents LLinea As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl1 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents PanelLectura As DevExpress.XtraEditors.PanelControl
    Friend WithEvents TDatamatrix As DevExpress.XtraEditors.TextEdit
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TTipoCaja As DevExpress.XtraEditors.TextEdit
    Friend WithEvents TNumCajaRobot As DevExpress.XtraEditors.TextEdit
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents TIdCaja3 As DevExpress.XtraEditors.TextEdit
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents TIdCaja2 As DevExpress.XtraEditors.TextEdit
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TIdCaja1 As DevExpress.XtraEditors.TextEdit
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents PanelControl1 As DevExpress.XtraEditors.PanelControl
    Friend WithEvents TNombreArticulo As DevExpress.XtraEditors.TextEdit
    Friend WithEvents TCodArticulo As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelControl4 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents SplitContainerControl1 As DevExpress.XtraEditors.SplitContainerControl
    Friend WithEvents PanelControl5 As DevExpress.XtraEditors.PanelControl
    Friend WithEvents TSSCC As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelControl6 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents PanelControl2 As DevExpress.XtraEditors.PanelControl
    Friend WithEvents TNombreCentro As DevExpress.XtraEditors.TextEdit
    Friend WithEvents TCentro As DevExpress.XtraEditors.TextEdit
    Friend WithEvents TCliente As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelControl5 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents PanelControl4 As DevExpress.XtraEditors.PanelControl
    Friend WithEvents LTorresTotales As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl3 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents PanelControl3 As DevExpress.XtraEditors.PanelControl
    Friend WithEvents LTorresProducidas As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl2 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents TOT As DevExpress.XtraEditors.TextEdit
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents BDarkSkin As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents LEstadoPlc As DevExpress.XtraEditors.LabelControl
    Friend WithEvents BSimularPLC As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents BPlcReleer As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents TFechaLectura As DevExpress.XtraEditors.TextEdit
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents TCodPedido As DevExpress.XtraEditors.TextEdit
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents LabelControl7 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LCajasPalet As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LUdsCaja As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl8 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl9 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LCajasTorre As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LPvp As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LUltimaLecturaArticuloOK As DevExpress.XtraEditors.LabelControl
    Friend WithEvents TLinPedido As DevExpress.XtraEditors.TextEdit
End Class

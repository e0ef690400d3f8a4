<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FEnfardado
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FEnfardado))
        PanelTop = New DevExpress.XtraEditors.PanelControl()
        PanelPales = New DevExpress.XtraEditors.PanelControl()
        LLog = New DevExpress.XtraEditors.ListBoxControl()
        LPaletEti2 = New DevExpress.XtraEditors.LabelControl()
        LPaletEti1 = New DevExpress.XtraEditors.LabelControl()
        LPaletPosPesaje = New DevExpress.XtraEditors.LabelControl()
        LLPosicionEti2 = New DevExpress.XtraEditors.LabelControl()
        LLPosicionEti1 = New DevExpress.XtraEditors.LabelControl()
        LLPosicionPesaje = New DevExpress.XtraEditors.LabelControl()
        LTestEtiManual = New DevExpress.XtraEditors.LabelControl()
        LInfoComEti = New Label()
        PanelControl1 = New DevExpress.XtraEditors.PanelControl()
        PanelVisor = New Panel()
        LInfoCom = New Label()
        LPesoRecibido = New Label()
        LLNeto = New Label()
        LPesoNeto = New Label()
        CoTara = New ComboBox()
        LLTara = New Label()
        BPesoBruto = New Button()
        CoBasculas = New ComboBox()
        lkg = New Label()
        TPesoBruto = New TextBox()
        TimerPeso = New Timer()
        PanelEti = New DevExpress.XtraEditors.PanelControl()
        LTestEtiqueta = New DevExpress.XtraEditors.LabelControl()
        ChEtiManual = New DevExpress.XtraEditors.CheckEdit()
        LOpcionesEti = New DevExpress.XtraEditors.LabelControl()
        BSoloEnfardar = New DevExpress.XtraEditors.SimpleButton()
        BTeclearCodPalet = New DevExpress.XtraEditors.SimpleButton()
        BPaletPos2 = New DevExpress.XtraEditors.SimpleButton()
        BPaletPos1 = New DevExpress.XtraEditors.SimpleButton()
        BPaletPesaje = New DevExpress.XtraEditors.SimpleButton()
        BEnfardadoManual = New DevExpress.XtraEditors.SimpleButton()
        BDesconectarPlc = New DevExpress.XtraEditors.SimpleButton()
        BConectarPlc = New DevExpress.XtraEditors.SimpleButton()
        BCerrar = New DevExpress.XtraEditors.SimpleButton()
        CType(PanelTop, ComponentModel.ISupportInitialize).BeginInit()
        PanelTop.SuspendLayout()
        CType(PanelPales, ComponentModel.ISupportInitialize).BeginInit()
        PanelPales.SuspendLayout()
        CType(LLog, ComponentModel.ISupportInitialize).BeginInit()
        CType(PanelControl1, ComponentModel.ISupportInitialize).BeginInit()
        PanelControl1.SuspendLayout()
        PanelVisor.SuspendLayout()
        CType(PanelEti, ComponentModel.ISupportInitialize).BeginInit()
        PanelEti.SuspendLayout()
        CType(ChEtiManual.Properties, ComponentModel.ISupportInitialize).BeginInit()
        SuspendLayout()
        ' 
        ' PanelTop
        ' 
        PanelTop.Controls.Add(BSoloEnfardar)
        PanelTop.Controls.Add(BTeclearCodPalet)
        PanelTop.Controls.Add(BEnfardadoManual)
        PanelTop.Controls.Add(BDesconectarPlc)
        PanelTop.Controls.Add(BConectarPlc)
        PanelTop.Controls.Add(BCerrar)
        PanelTop.Dock = DockStyle.Top
        PanelTop.Location = New Point(3, 3)
        PanelTop.Name = "PanelTop"
        PanelTop.Size = New Size(1088, 71)
        PanelTop.TabIndex = 1
        ' 
        ' PanelPales
        ' 
        PanelPales.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        PanelPales.Controls.Add(LLog)
        PanelPales.Controls.Add(BPaletPos2)
        PanelPales.Controls.Add(BPaletPos1)
        PanelPales.Controls.Add(BPaletPesaje)
        PanelPales.Controls.Add(LPaletEti2)
        PanelPales.Controls.Add(LPaletEti1)
        PanelPales.Controls.Add(LPaletPosPesaje)
        PanelPales.Controls.Add(LLPosicionEti2)
        PanelPales.Controls.Add(LLPosicionEti1)
        PanelPales.Controls.Add(LLPosicionPesaje)
        PanelPales.Location = New Point(3, 269)
        PanelPales.Name = "PanelPales"
        PanelPales.Size = New Size(1088, 396)
        PanelPales.TabIndex = 2
        PanelPales.Visible = False
        ' 
        ' LLog
        ' 
        LLog.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        LLog.HorizontalScrollbar = True
        LLog.Location = New Point(834, 6)
        LLog.Name = "LLog"
        LLog.Size = New Size(242, 378)
        LLog.TabIndex = 9
        ' 
        ' LPaletEti2
        ' 
        LPaletEti2.Appearance.Font = New Font("Tahoma", 20F, FontStyle.Bold)
        LPaletEti2.Appearance.Options.UseFont = True
        LPaletEti2.Location = New Point(619, 60)
        LPaletEti2.Name = "LPaletEti2"
        LPaletEti2.Size = New Size(136, 33)
        LPaletEti2.TabIndex = 5
        LPaletEti2.Text = "00000000"
        ' 
        ' LPaletEti1
        ' 
        LPaletEti1.Appearance.Font = New Font("Tahoma", 20F, FontStyle.Bold)
        LPaletEti1.Appearance.Options.UseFont = True
        LPaletEti1.Location = New Point(339, 60)
        LPaletEti1.Name = "LPaletEti1"
        LPaletEti1.Size = New Size(136, 33)
        LPaletEti1.TabIndex = 4
        LPaletEti1.Text = "00000000"
        ' 
        ' LPaletPosPesaje
        ' 
        LPaletPosPesaje.Appearance.Font = New Font("Tahoma", 20F, FontStyle.Bold)
        LPaletPosPesaje.Appearance.Options.UseFont = True
        LPaletPosPesaje.Location = New Point(65, 60)
        LPaletPosPesaje.Name = "LPaletPosPesaje"
        LPaletPosPesaje.Size = New Size(136, 33)
        LPaletPosPesaje.TabIndex = 3
        LPaletPosPesaje.Text = "00000000"
        ' 
        ' LLPosicionEti2
        ' 
        LLPosicionEti2.Appearance.Font = New Font("Tahoma", 12F, FontStyle.Bold)
        LLPosicionEti2.Appearance.Options.UseFont = True
        LLPosicionEti2.Location = New Point(573, 18)
        LLPosicionEti2.Name = "LLPosicionEti2"
        LLPosicionEti2.Size = New Size(211, 19)
        LLPosicionEti2.TabIndex = 2
        LLPosicionEti2.Text = "POSICION ETIQUETADO 2"
        ' 
        ' LLPosicionEti1
        ' 
        LLPosicionEti1.Appearance.Font = New Font("Tahoma", 12F, FontStyle.Bold)
        LLPosicionEti1.Appearance.Options.UseFont = True
        LLPosicionEti1.Location = New Point(298, 18)
        LLPosicionEti1.Name = "LLPosicionEti1"
        LLPosicionEti1.Size = New Size(211, 19)
        LLPosicionEti1.TabIndex = 1
        LLPosicionEti1.Text = "POSICION ETIQUETADO 1"
        ' 
        ' LLPosicionPesaje
        ' 
        LLPosicionPesaje.Appearance.Font = New Font("Tahoma", 12F, FontStyle.Bold)
        LLPosicionPesaje.Appearance.Options.UseFont = True
        LLPosicionPesaje.Location = New Point(59, 18)
        LLPosicionPesaje.Name = "LLPosicionPesaje"
        LLPosicionPesaje.Size = New Size(148, 19)
        LLPosicionPesaje.TabIndex = 0
        LLPosicionPesaje.Text = "POSICION PESAJE"
        ' 
        ' LTestEtiManual
        ' 
        LTestEtiManual.Appearance.Font = New Font("Tahoma", 12F, FontStyle.Underline)
        LTestEtiManual.Appearance.ForeColor = Color.Blue
        LTestEtiManual.Appearance.Options.UseFont = True
        LTestEtiManual.Appearance.Options.UseForeColor = True
        LTestEtiManual.Location = New Point(741, 23)
        LTestEtiManual.Name = "LTestEtiManual"
        LTestEtiManual.Size = New Size(109, 19)
        LTestEtiManual.TabIndex = 23
        LTestEtiManual.Text = "Test eti manual"
        LTestEtiManual.Visible = False
        ' 
        ' LInfoComEti
        ' 
        LInfoComEti.BackColor = Color.Purple
        LInfoComEti.Location = New Point(18, 18)
        LInfoComEti.Name = "LInfoComEti"
        LInfoComEti.Size = New Size(8, 8)
        LInfoComEti.TabIndex = 22
        ' 
        ' PanelControl1
        ' 
        PanelControl1.Appearance.BackColor = Color.Black
        PanelControl1.Appearance.Options.UseBackColor = True
        PanelControl1.Controls.Add(PanelVisor)
        PanelControl1.Dock = DockStyle.Top
        PanelControl1.Location = New Point(3, 74)
        PanelControl1.Name = "PanelControl1"
        PanelControl1.Size = New Size(1088, 148)
        PanelControl1.TabIndex = 3
        ' 
        ' PanelVisor
        ' 
        PanelVisor.BackColor = Color.FromArgb(CByte(235), CByte(236), CByte(239))
        PanelVisor.Controls.Add(LInfoCom)
        PanelVisor.Controls.Add(LPesoRecibido)
        PanelVisor.Controls.Add(LLNeto)
        PanelVisor.Controls.Add(LPesoNeto)
        PanelVisor.Controls.Add(CoTara)
        PanelVisor.Controls.Add(LLTara)
        PanelVisor.Controls.Add(BPesoBruto)
        PanelVisor.Controls.Add(CoBasculas)
        PanelVisor.Controls.Add(lkg)
        PanelVisor.Controls.Add(TPesoBruto)
        PanelVisor.Dock = DockStyle.Fill
        PanelVisor.Location = New Point(2, 2)
        PanelVisor.Name = "PanelVisor"
        PanelVisor.Size = New Size(1084, 144)
        PanelVisor.TabIndex = 26
        ' 
        ' LInfoCom
        ' 
        LInfoCom.AutoSize = True
        LInfoCom.BackColor = Color.Black
        LInfoCom.Cursor = Cursors.Default
        LInfoCom.Font = New Font("Microsoft Sans Serif", 8F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        LInfoCom.ForeColor = Color.FromArgb(CByte(192), CByte(255), CByte(255))
        LInfoCom.Location = New Point(49, 118)
        LInfoCom.Name = "LInfoCom"
        LInfoCom.RightToLeft = RightToLeft.No
        LInfoCom.Size = New Size(37, 13)
        LInfoCom.TabIndex = 31
        LInfoCom.Text = "COM1"
        ' 
        ' LPesoRecibido
        ' 
        LPesoRecibido.BackColor = Color.FromArgb(CByte(192), CByte(255), CByte(255))
        LPesoRecibido.Location = New Point(35, 121)
        LPesoRecibido.Name = "LPesoRecibido"
        LPesoRecibido.Size = New Size(8, 8)
        LPesoRecibido.TabIndex = 21
        ' 
        ' LLNeto
        ' 
        LLNeto.AutoSize = True
        LLNeto.BackColor = Color.Black
        LLNeto.Cursor = Cursors.Default
        LLNeto.Font = New Font("Microsoft Sans Serif", 10F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        LLNeto.ForeColor = Color.Yellow
        LLNeto.Location = New Point(169, 98)
        LLNeto.Name = "LLNeto"
        LLNeto.RightToLeft = RightToLeft.No
        LLNeto.Size = New Size(51, 17)
        LLNeto.TabIndex = 29
        LLNeto.Text = "NETO"
        ' 
        ' LPesoNeto
        ' 
        LPesoNeto.BackColor = Color.Black
        LPesoNeto.Cursor = Cursors.Default
        LPesoNeto.Font = New Font("Microsoft Sans Serif", 18F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        LPesoNeto.ForeColor = Color.Lime
        LPesoNeto.Location = New Point(219, 89)
        LPesoNeto.Name = "LPesoNeto"
        LPesoNeto.RightToLeft = RightToLeft.No
        LPesoNeto.Size = New Size(121, 34)
        LPesoNeto.TabIndex = 30
        LPesoNeto.Text = "13579.82"
        LPesoNeto.TextAlign = ContentAlignment.MiddleRight
        ' 
        ' CoTara
        ' 
        CoTara.BackColor = Color.FromArgb(CByte(64), CByte(64), CByte(64))
        CoTara.FlatStyle = FlatStyle.Flat
        CoTara.Font = New Font("Microsoft Sans Serif", 18F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        CoTara.ForeColor = Color.Lime
        CoTara.Location = New Point(224, 50)
        CoTara.Name = "CoTara"
        CoTara.Size = New Size(116, 37)
        CoTara.TabIndex = 28
        CoTara.Text = "0.00"
        ' 
        ' LLTara
        ' 
        LLTara.AutoSize = True
        LLTara.BackColor = Color.Black
        LLTara.Cursor = Cursors.Default
        LLTara.Font = New Font("Microsoft Sans Serif", 10F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        LLTara.ForeColor = Color.Yellow
        LLTara.Location = New Point(168, 60)
        LLTara.Name = "LLTara"
        LLTara.RightToLeft = RightToLeft.No
        LLTara.Size = New Size(49, 17)
        LLTara.TabIndex = 27
        LLTara.Text = "TARA"
        ' 
        ' BPesoBruto
        ' 
        BPesoBruto.BackColor = Color.FromArgb(CByte(64), CByte(64), CByte(64))
        BPesoBruto.Font = New Font("Microsoft Sans Serif", 20F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        BPesoBruto.ForeColor = Color.FromArgb(CByte(192), CByte(255), CByte(255))
        BPesoBruto.Location = New Point(35, 54)
        BPesoBruto.Name = "BPesoBruto"
        BPesoBruto.Size = New Size(119, 62)
        BPesoBruto.TabIndex = 22
        BPesoBruto.Text = "Peso >"
        BPesoBruto.UseVisualStyleBackColor = False
        ' 
        ' CoBasculas
        ' 
        CoBasculas.DropDownStyle = ComboBoxStyle.DropDownList
        CoBasculas.DropDownWidth = 200
        CoBasculas.Font = New Font("Microsoft Sans Serif", 10F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        CoBasculas.Location = New Point(19, 7)
        CoBasculas.Name = "CoBasculas"
        CoBasculas.Size = New Size(138, 24)
        CoBasculas.TabIndex = 20
        ' 
        ' lkg
        ' 
        lkg.AutoSize = True
        lkg.BackColor = Color.Black
        lkg.Cursor = Cursors.Default
        lkg.Font = New Font("Microsoft Sans Serif", 40F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        lkg.ForeColor = Color.Red
        lkg.Location = New Point(374, 50)
        lkg.Name = "lkg"
        lkg.RightToLeft = RightToLeft.No
        lkg.Size = New Size(86, 63)
        lkg.TabIndex = 23
        lkg.Text = "kg"
        ' 
        ' TPesoBruto
        ' 
        TPesoBruto.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        TPesoBruto.BackColor = Color.Black
        TPesoBruto.Font = New Font("Microsoft Sans Serif", 60F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        TPesoBruto.ForeColor = Color.Red
        TPesoBruto.Location = New Point(19, 37)
        TPesoBruto.Name = "TPesoBruto"
        TPesoBruto.Size = New Size(1054, 98)
        TPesoBruto.TabIndex = 26
        TPesoBruto.Text = "13579.82"
        TPesoBruto.TextAlign = HorizontalAlignment.Right
        ' 
        ' TimerPeso
        ' 
        TimerPeso.Interval = 300
        ' 
        ' PanelEti
        ' 
        PanelEti.Controls.Add(LTestEtiqueta)
        PanelEti.Controls.Add(LTestEtiManual)
        PanelEti.Controls.Add(ChEtiManual)
        PanelEti.Controls.Add(LInfoComEti)
        PanelEti.Controls.Add(LOpcionesEti)
        PanelEti.Dock = DockStyle.Top
        PanelEti.Location = New Point(3, 222)
        PanelEti.Name = "PanelEti"
        PanelEti.Size = New Size(1088, 47)
        PanelEti.TabIndex = 4
        ' 
        ' LTestEtiqueta
        ' 
        LTestEtiqueta.Appearance.Font = New Font("Tahoma", 12F, FontStyle.Underline)
        LTestEtiqueta.Appearance.ForeColor = Color.Blue
        LTestEtiqueta.Appearance.Options.UseFont = True
        LTestEtiqueta.Appearance.Options.UseForeColor = True
        LTestEtiqueta.Location = New Point(741, 2)
        LTestEtiqueta.Name = "LTestEtiqueta"
        LTestEtiqueta.Size = New Size(107, 19)
        LTestEtiqueta.TabIndex = 24
        LTestEtiqueta.Text = "Test eti autom."
        LTestEtiqueta.Visible = False
        ' 
        ' ChEtiManual
        ' 
        ChEtiManual.Location = New Point(278, 11)
        ChEtiManual.Name = "ChEtiManual"
        ChEtiManual.Properties.Appearance.Font = New Font("Tahoma", 12F, FontStyle.Bold)
        ChEtiManual.Properties.Appearance.Options.UseFont = True
        ChEtiManual.Properties.Caption = "Forzar etiqueta manual al final de línea"
        ChEtiManual.Size = New Size(389, 23)
        ChEtiManual.TabIndex = 2
        ' 
        ' LOpcionesEti
        ' 
        LOpcionesEti.Appearance.Font = New Font("Tahoma", 12F)
        LOpcionesEti.Appearance.Options.UseFont = True
        LOpcionesEti.Location = New Point(37, 13)
        LOpcionesEti.Name = "LOpcionesEti"
        LOpcionesEti.Size = New Size(215, 19)
        LOpcionesEti.TabIndex = 1
        LOpcionesEti.Text = "OPCIONES DE ETIQUETADO:"
        ' 
        ' BSoloEnfardar
        ' 
        BSoloEnfardar.Appearance.Font = New Font("Tahoma", 11F, FontStyle.Bold)
        BSoloEnfardar.Appearance.Options.UseFont = True
        BSoloEnfardar.ImageOptions.SvgImage = My.Resources.Resources.shopping_box1
        BSoloEnfardar.Location = New Point(718, 12)
        BSoloEnfardar.Name = "BSoloEnfardar"
        BSoloEnfardar.Size = New Size(162, 48)
        BSoloEnfardar.TabIndex = 5
        BSoloEnfardar.Text = "Solo enfardar"
        BSoloEnfardar.Visible = False
        ' 
        ' BTeclearCodPalet
        ' 
        BTeclearCodPalet.Appearance.Font = New Font("Tahoma", 11F, FontStyle.Bold)
        BTeclearCodPalet.Appearance.Options.UseFont = True
        BTeclearCodPalet.ImageOptions.SvgImage = My.Resources.Resources.bo_price_item
        BTeclearCodPalet.Location = New Point(268, 12)
        BTeclearCodPalet.Name = "BTeclearCodPalet"
        BTeclearCodPalet.Size = New Size(239, 48)
        BTeclearCodPalet.TabIndex = 4
        BTeclearCodPalet.Text = "Teclear código de palet"
        BTeclearCodPalet.Visible = False
        ' 
        ' BPaletPos2
        ' 
        BPaletPos2.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left
        BPaletPos2.Appearance.Font = New Font("Tahoma", 12F, FontStyle.Bold)
        BPaletPos2.Appearance.Options.UseFont = True
        BPaletPos2.ImageOptions.Image = My.Resources.Resources.box1
        BPaletPos2.ImageOptions.Location = DevExpress.XtraEditors.ImageLocation.MiddleCenter
        BPaletPos2.Location = New Point(551, 99)
        BPaletPos2.Name = "BPaletPos2"
        BPaletPos2.Size = New Size(267, 285)
        BPaletPos2.TabIndex = 8
        BPaletPos2.Text = "AVANZAR"
        BPaletPos2.Visible = False
        ' 
        ' BPaletPos1
        ' 
        BPaletPos1.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left
        BPaletPos1.Appearance.Font = New Font("Tahoma", 12F, FontStyle.Bold)
        BPaletPos1.Appearance.Options.UseFont = True
        BPaletPos1.ImageOptions.Image = My.Resources.Resources.box1
        BPaletPos1.ImageOptions.Location = DevExpress.XtraEditors.ImageLocation.MiddleCenter
        BPaletPos1.Location = New Point(278, 99)
        BPaletPos1.Name = "BPaletPos1"
        BPaletPos1.Size = New Size(267, 285)
        BPaletPos1.TabIndex = 7
        BPaletPos1.Text = "AVANZAR"
        BPaletPos1.Visible = False
        ' 
        ' BPaletPesaje
        ' 
        BPaletPesaje.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left
        BPaletPesaje.Appearance.Font = New Font("Tahoma", 12F, FontStyle.Bold)
        BPaletPesaje.Appearance.Options.UseFont = True
        BPaletPesaje.ImageOptions.Image = My.Resources.Resources.box1
        BPaletPesaje.ImageOptions.Location = DevExpress.XtraEditors.ImageLocation.MiddleCenter
        BPaletPesaje.Location = New Point(5, 99)
        BPaletPesaje.Name = "BPaletPesaje"
        BPaletPesaje.Size = New Size(267, 285)
        BPaletPesaje.TabIndex = 6
        BPaletPesaje.Text = "AVANZAR"
        BPaletPesaje.Visible = False
        ' 
        ' BEnfardadoManual
        ' 
        BEnfardadoManual.Appearance.Font = New Font("Tahoma", 11F, FontStyle.Bold)
        BEnfardadoManual.Appearance.Options.UseFont = True
        BEnfardadoManual.ImageOptions.Image = CType(resources.GetObject("BEnfardadoManual.ImageOptions.Image"), Image)
        BEnfardadoManual.Location = New Point(513, 12)
        BEnfardadoManual.Name = "BEnfardadoManual"
        BEnfardadoManual.Size = New Size(199, 48)
        BEnfardadoManual.TabIndex = 3
        BEnfardadoManual.Text = "Crear nuevo palet"
        BEnfardadoManual.Visible = False
        ' 
        ' BDesconectarPlc
        ' 
        BDesconectarPlc.Appearance.Font = New Font("Tahoma", 11F, FontStyle.Bold)
        BDesconectarPlc.Appearance.Options.UseFont = True
        BDesconectarPlc.ImageOptions.Image = CType(resources.GetObject("BDesconectarPlc.ImageOptions.Image"), Image)
        BDesconectarPlc.Location = New Point(18, 12)
        BDesconectarPlc.Name = "BDesconectarPlc"
        BDesconectarPlc.Size = New Size(232, 48)
        BDesconectarPlc.TabIndex = 2
        BDesconectarPlc.Text = "(F3) Desconectar PLC"
        BDesconectarPlc.Visible = False
        ' 
        ' BConectarPlc
        ' 
        BConectarPlc.Appearance.Font = New Font("Tahoma", 11F, FontStyle.Bold)
        BConectarPlc.Appearance.Options.UseFont = True
        BConectarPlc.ImageOptions.Image = CType(resources.GetObject("BConectarPlc.ImageOptions.Image"), Image)
        BConectarPlc.Location = New Point(18, 12)
        BConectarPlc.Name = "BConectarPlc"
        BConectarPlc.Size = New Size(244, 48)
        BConectarPlc.TabIndex = 1
        BConectarPlc.Text = "(F3) Conectar con PLC"
        ' 
        ' BCerrar
        ' 
        BCerrar.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        BCerrar.Appearance.Font = New Font("Tahoma", 11F, FontStyle.Bold)
        BCerrar.Appearance.Options.UseFont = True
        BCerrar.ImageOptions.Image = CType(resources.GetObject("BCerrar.ImageOptions.Image"), Image)
        BCerrar.Location = New Point(899, 12)
        BCerrar.Name = "BCerrar"
        BCerrar.Size = New Size(177, 48)
        BCerrar.TabIndex = 0
        BCerrar.Text = "(F11)  CERRAR"
        ' 
        ' FEnfardado
        ' 
        AutoScaleDimensions = New SizeF(6F, 13F)
        AutoScaleMode = AutoScaleMode.Font
        ClientSize = New Size(1094, 671)
        Controls.Add(PanelPales)
        Controls.Add(PanelEti)
        Controls.Add(PanelControl1)
        Controls.Add(PanelTop)
        KeyPreview = True
        Name = "FEnfardado"
        Padding = New Padding(3)
        Text = "Enfardado"
        CType(PanelTop, ComponentModel.ISupportInitialize).EndInit()
        PanelTop.ResumeLayout(False)
        CType(PanelPales, ComponentModel.ISupportInitialize).EndInit()
        PanelPales.ResumeLayout(False)
        PanelPales.PerformLayout()
        CType(LLog, ComponentModel.ISupportInitialize).EndInit()
        CType(PanelControl1, ComponentModel.ISupportInitialize).EndInit()
        PanelControl1.ResumeLayout(False)
        PanelVisor.ResumeLayout(False)
        PanelVisor.PerformLayout()
        CType(PanelEti, ComponentModel.ISupportInitialize).EndInit()
        PanelEti.ResumeLayout(False)
        PanelEti.PerformLayout()
        CType(ChEtiManual.Properties, ComponentModel.ISupportInitialize).EndInit()
        ResumeLayout(False)
    End Sub

    Friend WithEvents PanelTop As DevExpress.XtraEditors.PanelControl
    Friend WithEvents BConectarPlc As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents BCerrar As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents BDesconectarPlc As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents PanelPales As DevExpress.XtraEditors.PanelControl
    Friend WithEvents LPaletEti2 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LPaletEti1 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LPaletPosPesaje As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LLPosicionEti2 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LLPosicionEti1 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LLPosicionPesaje As DevExpress.XtraEditors.LabelControl
    Friend WithEvents BPaletPesaje As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents BPaletPos2 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents BPaletPos1 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents PanelControl1 As DevExpress.XtraEditors.PanelControl
    Friend WithEvents PanelVisor As Panel
    Public WithEvents LInfoCom As Label
    Friend WithEvents LPesoRecibido As Label
    Public WithEvents LLNeto As Label
    Public WithEvents LPesoNeto As Label
    Friend WithEvents CoTara As ComboBox
    Public WithEvents LLTara As Label
    Friend WithEvents BPesoBruto As Button
    Friend WithEvents CoBasculas As ComboBox
    Friend WithEvents TPesoBruto As TextBox
    Public WithEvents lkg As Label
    Friend WithEvents TimerPeso As Timer
    Friend WithEvents BEnfardadoManual As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents LInfoComEti As Label
    Friend WithEvents LTestEtiManual As DevExpress.XtraEditors.LabelControl
    Friend WithEvents PanelEti As DevExpress.XtraEditors.PanelControl
    Friend WithEvents ChEtiManual As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents LOpcionesEti As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LTestEtiqueta As DevExpress.XtraEditors.LabelControl
    Friend WithEvents BTeclearCodPalet As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents LLog As DevExpress.XtraEditors.ListBoxControl
    Friend WithEvents BSoloEnfardar As DevExpress.XtraEditors.SimpleButton
End Class

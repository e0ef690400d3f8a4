Imports StrA3
Imports SW
Imports StrControles


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class FrmDoc
    Inherits System.Windows.Forms.Form

    Private _d As __StrDocus
    Private _Activado As Boolean

    Private _Voz As StrVoz.__StrVoz
    Private _GramaticaGeneral, _GramaticaNumeros, _GramaticaAlfabeto As System.Speech.Recognition.Grammar

#Region " Cosas Generadas automáticamente "

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TipoDocMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AbrirEnNexusMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.VerAsientoMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.VerCarteraMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.PedirDescripcionArticuloCeroMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator16 = New System.Windows.Forms.ToolStripSeparator()
        Me.ActivarControlPorVozToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FACTURAMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ALBARANMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OfertaMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.TabC = New System.Windows.Forms.TabControl()
        Me.TabDocumentos = New System.Windows.Forms.TabPage()
        Me.TS_Ultimo = New System.Windows.Forms.ToolStrip()
        Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel()
        Me.LTipoDoc = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.LIdNexus = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripSeparator11 = New System.Windows.Forms.ToolStripSeparator()
        Me.LLNumInterno = New System.Windows.Forms.ToolStripLabel()
        Me.LNumInterno = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripSeparator12 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripLabel2 = New System.Windows.Forms.ToolStripLabel()
        Me.LSerie = New System.Windows.Forms.ToolStripLabel()
        Me.LNumero = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripSeparator13 = New System.Windows.Forms.ToolStripSeparator()
        Me.LLImporte = New System.Windows.Forms.ToolStripLabel()
        Me.LTotalDoc = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator()
        Me.BAbrirDoc = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator()
        Me.BVerAsiento = New System.Windows.Forms.ToolStripButton()
        Me.BVerCartera = New System.Windows.Forms.ToolStripButton()
        Me.PictDoc = New System.Windows.Forms.PictureBox()
        Me.GrDatosDocumento = New System.Windows.Forms.GroupBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TProveedor = New System.Windows.Forms.TextBox()
        Me.LProveedor = New System.Windows.Forms.Label()
        Me.LProveedorNombre = New System.Windows.Forms.Label()
        Me.LNregistros = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TFecha = New System.Windows.Forms.TextBox()
        Me.LFecha = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TReferencia = New System.Windows.Forms.TextBox()
        Me.LReferencia = New System.Windows.Forms.Label()
        Me.LTarifa = New System.Windows.Forms.Label()
        Me.PanelGenerico = New DevExpress.XtraEditors.PanelControl()
        Me.LGenericoCif = New DevExpress.XtraEditors.LabelControl()
        Me.TGenericoCif = New DevExpress.XtraEditors.TextEdit()
        Me.LGenericoNombre = New DevExpress.XtraEditors.LabelControl()
        Me.TGenericoNombre = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl2 = New DevExpress.XtraEditors.LabelControl()
        Me.TGenericoCodPostal = New DevExpress.XtraEditors.TextEdit()
        Me.GrImportes = New System.Windows.Forms.GroupBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.TTotal = New System.Windows.Forms.TextBox()
        Me.LTotal = New System.Windows.Forms.Label()
        Me.LInfoT1 = New System.Windows.Forms.Label()
        Me.LInfoT2 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.LBase = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.LIva = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.LTipIva = New System.Windows.Forms.Label()
        Me.LPorcIva = New System.Windows.Forms.Label()
        Me.GrPago = New System.Windows.Forms.GroupBox()
        Me.LLFechaPago = New System.Windows.Forms.Label()
        Me.TFechaPago = New System.Windows.Forms.TextBox()
        Me.LFechaPago = New System.Windows.Forms.Label()
        Me.LEnviar = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.CoFormaPago = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.CoDocPago = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.CoBanco = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.GrDetalle = New System.Windows.Forms.GroupBox()
        Me.StrGrLineas = New StrControles.StrGrid()
        Me.LNomArt = New System.Windows.Forms.Label()
        Me.LCantidad = New System.Windows.Forms.Label()
        Me.LPrecio = New System.Windows.Forms.Label()
        Me.TObservaciones = New System.Windows.Forms.TextBox()
        Me.BActualizarCache = New System.Windows.Forms.Button()
        Me.BProcesar = New System.Windows.Forms.Button()
        Me.LVoz = New System.Windows.Forms.Label()
        Me.LGramatica = New System.Windows.Forms.Label()
        Me.TabLog = New System.Windows.Forms.TabPage()
        Me.LvLog = New System.Windows.Forms.ListView()
        Me.BarraLog = New System.Windows.Forms.ToolStrip()
        Me.TSB_Copiar = New System.Windows.Forms.ToolStripButton()
        Me.TSB_Borrar = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.TSB_VerDoc = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.TSB_VerAsiento = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.TSB_VerCartera = New System.Windows.Forms.ToolStripButton()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        CType(Me.PanelGenerico, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TGenericoCif, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TGenericoNombre, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TGenericoCodPostal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CoFormaPago, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CoDocPago, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CoBanco, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictDoc, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MenuStrip1.SuspendLayout()
        Me.TabC.SuspendLayout()
        Me.TabDocumentos.SuspendLayout()
        Me.TS_Ultimo.SuspendLayout()
        Me.GrDatosDocumento.SuspendLayout()
        Me.PanelGenerico.SuspendLayout()
        Me.GrImportes.SuspendLayout()
        Me.GrPago.SuspendLayout()
        Me.GrDetalle.SuspendLayout()
        Me.TabLog.SuspendLayout()
        Me.BarraLog.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem2, Me.TipoDocMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(920, 24)
        Me.MenuStrip1.TabIndex = 0
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AbrirEnNexusMenuItem, Me.VerAsientoMenuItem, Me.VerCarteraMenuItem, Me.ToolStripSeparator3, Me.PedirDescripcionArticuloCeroMenuItem, Me.ToolStripSeparator16, Me.ActivarControlPorVozToolStripMenuItem})
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Text = "Opciones"
        '
        'AbrirEnNexusMenuItem
        '
        Me.AbrirEnNexusMenuItem.Name = "AbrirEnNexusMenuItem"
        Me.AbrirEnNexusMenuItem.Text = "Abrir en a3ERP al procesar"
        Me.AbrirEnNexusMenuItem.CheckOnClick = True
        '
        'VerAsientoMenuItem
        '
        Me.VerAsientoMenuItem.Name = "VerAsientoMenuItem"
        Me.VerAsientoMenuItem.Text = "Ver el asiento al procesar"
        Me.VerAsientoMenuItem.CheckOnClick = True
        '
        'VerCarteraMenuItem
        '
        Me.VerCarteraMenuItem.Name = "VerCarteraMenuItem"
        Me.VerCarteraMenuItem.Text = "Ver la cartera al procesar"
        Me.VerCarteraMenuItem.CheckOnClick = True
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        '
        'PedirDescripcionArticuloCeroMenuItem
        '
        Me.PedirDescripcionArticuloCeroMenuItem.Name = "PedirDescripcionArticuloCeroMenuItem"
        Me.PedirDescripcionArticuloCeroMenuItem.Text = "Pedir la descripción del artículo 0"
        Me.PedirDescripcionArticuloCeroMenuItem.CheckOnClick = True
        '
        'ToolStripSeparator16
        '
        Me.ToolStripSeparator16.Name = "ToolStripSeparator16"
        '
        'ActivarControlPorVozToolStripMenuItem
        '
        Me.ActivarControlPorVozToolStripMenuItem.Name = "ActivarControlPorVozToolStripMenuItem"
        Me.ActivarControlPorVozToolStripMenuItem.Text = "Activar el control por voz"
        '
        'TipoDocMenuItem
        '
        Me.TipoDocMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FACTURAMenuItem, Me.ALBARANMenuItem, Me.OfertaMenuItem})
        Me.TipoDocMenuItem.Name = "TipoDocMenuItem"
        Me.TipoDocMenuItem.Text = "Tipo de documento"
        '
        'FACTURAMenuItem
        '
        Me.FACTURAMenuItem.Name = "FACTURAMenuItem"
        Me.FACTURAMenuItem.Text = "FACTURA"
        Me.FACTURAMenuItem.Checked = True
        Me.FACTURAMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        '
        'ALBARANMenuItem
        '
        Me.ALBARANMenuItem.Name = "ALBARANMenuItem"
        Me.ALBARANMenuItem.Text = "ALBARÁN"
        '
        'OfertaMenuItem
        '
        Me.OfertaMenuItem.Name = "OfertaMenuItem"
        Me.OfertaMenuItem.Text = "OFERTA"
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 578)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(920, 22)
        Me.StatusStrip1.TabIndex = 2
        '
        'TabC
        '
        Me.TabC.Controls.Add(Me.TabDocumentos)
        Me.TabC.Controls.Add(Me.TabLog)
        Me.TabC.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabC.Location = New System.Drawing.Point(0, 24)
        Me.TabC.Name = "TabC"
        Me.TabC.SelectedIndex = 0
        Me.TabC.Size = New System.Drawing.Size(920, 554)
        Me.TabC.TabIndex = 1
        '
        'TabDocumentos
        '
        Me.TabDocumentos.Controls.Add(Me.TS_Ultimo)
        Me.TabDocumentos.Controls.Add(Me.PictDoc)
        Me.TabDocumentos.Controls.Add(Me.GrDatosDocumento)
        Me.TabDocumentos.Controls.Add(Me.GrImportes)
        Me.TabDocumentos.Controls.Add(Me.GrPago)
        Me.TabDocumentos.Controls.Add(Me.GrDetalle)
        Me.TabDocumentos.Controls.Add(Me.TObservaciones)
        Me.TabDocumentos.Controls.Add(Me.BActualizarCache)
        Me.TabDocumentos.Controls.Add(Me.BProcesar)
        Me.TabDocumentos.Controls.Add(Me.LVoz)
        Me.TabDocumentos.Controls.Add(Me.LGramatica)
        Me.TabDocumentos.Location = New System.Drawing.Point(4, 22)
        Me.TabDocumentos.Name = "TabDocumentos"
        Me.TabDocumentos.Padding = New System.Windows.Forms.Padding(3)
        Me.TabDocumentos.Size = New System.Drawing.Size(912, 528)
        Me.TabDocumentos.TabIndex = 0
        Me.TabDocumentos.Text = "Documento"
        Me.TabDocumentos.UseVisualStyleBackColor = True
        '
        'TS_Ultimo
        '
        Me.TS_Ultimo.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripLabel1, Me.LTipoDoc, Me.ToolStripSeparator8, Me.LIdNexus, Me.ToolStripSeparator11, Me.LLNumInterno, Me.LNumInterno, Me.ToolStripSeparator12, Me.ToolStripLabel2, Me.LSerie, Me.LNumero, Me.ToolStripSeparator13, Me.LLImporte, Me.LTotalDoc, Me.ToolStripSeparator9, Me.BAbrirDoc, Me.ToolStripSeparator10, Me.BVerAsiento, Me.BVerCartera})
        Me.TS_Ultimo.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.TS_Ultimo.Location = New System.Drawing.Point(3, 500)
        Me.TS_Ultimo.Name = "TS_Ultimo"
        Me.TS_Ultimo.Size = New System.Drawing.Size(906, 25)
        Me.TS_Ultimo.TabIndex = 7
        '
        'ToolStripLabel1
        '
        Me.ToolStripLabel1.Name = "ToolStripLabel1"
        Me.ToolStripLabel1.Text = "Último documento:"
        '
        'LTipoDoc
        '
        Me.LTipoDoc.Name = "LTipoDoc"
        Me.LTipoDoc.Text = ""
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        '
        'LIdNexus
        '
        Me.LIdNexus.Name = "LIdNexus"
        Me.LIdNexus.Text = ""
        Me.LIdNexus.ToolTipText = "Id del documento en a3ERP"
        '
        'ToolStripSeparator11
        '
        Me.ToolStripSeparator11.Name = "ToolStripSeparator11"
        '
        'LLNumInterno
        '
        Me.LLNumInterno.Name = "LLNumInterno"
        Me.LLNumInterno.Text = "Nº interno:"
        '
        'LNumInterno
        '
        Me.LNumInterno.Name = "LNumInterno"
        Me.LNumInterno.Text = ""
        '
        'ToolStripSeparator12
        '
        Me.ToolStripSeparator12.Name = "ToolStripSeparator12"
        '
        'ToolStripLabel2
        '
        Me.ToolStripLabel2.Name = "ToolStripLabel2"
        Me.ToolStripLabel2.Text = "Serie y número:"
        '
        'LSerie
        '
        Me.LSerie.Name = "LSerie"
        Me.LSerie.Text = ""
        '
        'LNumero
        '
        Me.LNumero.Name = "LNumero"
        Me.LNumero.Text = ""
        '
        'ToolStripSeparator13
        '
        Me.ToolStripSeparator13.Name = "ToolStripSeparator13"
        '
        'LLImporte
        '
        Me.LLImporte.Name = "LLImporte"
        Me.LLImporte.Text = "Importe:"
        '
        'LTotalDoc
        '
        Me.LTotalDoc.Name = "LTotalDoc"
        Me.LTotalDoc.Text = ""
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        '
        'BAbrirDoc
        '
        Me.BAbrirDoc.Name = "BAbrirDoc"
        Me.BAbrirDoc.Text = "F5 - Abrir"
        Me.BAbrirDoc.Enabled = False
        '
        'ToolStripSeparator10
        '
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        '
        'BVerAsiento
        '
        Me.BVerAsiento.Name = "BVerAsiento"
        Me.BVerAsiento.Text = "F6 - Asiento"
        '
        'BVerCartera
        '
        Me.BVerCartera.Name = "BVerCartera"
        Me.BVerCartera.Text = "F7 - Cartera"
        '
        'PictDoc
        '
        Me.PictDoc.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictDoc.Location = New System.Drawing.Point(3, 3)
        Me.PictDoc.Size = New System.Drawing.Size(898, 40)
        Me.PictDoc.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictDoc.TabStop = False
        Me.PictDoc.Name = "PictDoc"
        '
        'GrDatosDocumento
        '
        Me.GrDatosDocumento.Controls.Add(Me.Label1)
        Me.GrDatosDocumento.Controls.Add(Me.TProveedor)
        Me.GrDatosDocumento.Controls.Add(Me.LProveedor)
        Me.GrDatosDocumento.Controls.Add(Me.LProveedorNombre)
        Me.GrDatosDocumento.Controls.Add(Me.LNregistros)
        Me.GrDatosDocumento.Controls.Add(Me.Label4)
        Me.GrDatosDocumento.Controls.Add(Me.TFecha)
        Me.GrDatosDocumento.Controls.Add(Me.LFecha)
        Me.GrDatosDocumento.Controls.Add(Me.Label3)
        Me.GrDatosDocumento.Controls.Add(Me.TReferencia)
        Me.GrDatosDocumento.Controls.Add(Me.LReferencia)
        Me.GrDatosDocumento.Controls.Add(Me.LTarifa)
        Me.GrDatosDocumento.Controls.Add(Me.PanelGenerico)
        Me.GrDatosDocumento.Location = New System.Drawing.Point(3, 46)
        Me.GrDatosDocumento.Size = New System.Drawing.Size(600, 150)
        Me.GrDatosDocumento.TabIndex = 0
        Me.GrDatosDocumento.Text = "Datos de la factura de compra"
        Me.GrDatosDocumento.Name = "GrDatosDocumento"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(10, 23)
        Me.Label1.Size = New System.Drawing.Size(75, 17)
        Me.Label1.Text = "Proveedor"
        Me.Label1.Name = "Label1"
        '
        'TProveedor
        '
        Me.TProveedor.Location = New System.Drawing.Point(90, 20)
        Me.TProveedor.Size = New System.Drawing.Size(100, 20)
        Me.TProveedor.TabIndex = 0
        Me.TProveedor.Name = "TProveedor"
        '
        'LProveedor
        '
        Me.LProveedor.Location = New System.Drawing.Point(195, 23)
        Me.LProveedor.Size = New System.Drawing.Size(55, 17)
        Me.LProveedor.Text = ""
        Me.LProveedor.Cursor = System.Windows.Forms.Cursors.Hand
        Me.LProveedor.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold)
        Me.LProveedor.Name = "LProveedor"
        '
        'LProveedorNombre
        '
        Me.LProveedorNombre.Location = New System.Drawing.Point(255, 23)
        Me.LProveedorNombre.Size = New System.Drawing.Size(305, 17)
        Me.LProveedorNombre.Text = ""
        Me.LProveedorNombre.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold)
        Me.LProveedorNombre.Name = "LProveedorNombre"
        '
        'LNregistros
        '
        Me.LNregistros.Location = New System.Drawing.Point(565, 23)
        Me.LNregistros.Size = New System.Drawing.Size(30, 17)
        Me.LNregistros.Text = ""
        Me.LNregistros.ForeColor = System.Drawing.Color.Red
        Me.LNregistros.Visible = False
        Me.LNregistros.Name = "LNregistros"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(10, 51)
        Me.Label4.Size = New System.Drawing.Size(75, 17)
        Me.Label4.Text = "Fecha"
        Me.Label4.Name = "Label4"
        '
        'TFecha
        '
        Me.TFecha.Location = New System.Drawing.Point(90, 48)
        Me.TFecha.Size = New System.Drawing.Size(100, 20)
        Me.TFecha.TabIndex = 1
        Me.TFecha.Name = "TFecha"
        '
        'LFecha
        '
        Me.LFecha.Location = New System.Drawing.Point(195, 51)
        Me.LFecha.Size = New System.Drawing.Size(95, 17)
        Me.LFecha.Text = ""
        Me.LFecha.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold)
        Me.LFecha.Name = "LFecha"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(10, 79)
        Me.Label3.Size = New System.Drawing.Size(75, 17)
        Me.Label3.Text = "Referencia"
        Me.Label3.Name = "Label3"
        '
        'TReferencia
        '
        Me.TReferencia.Location = New System.Drawing.Point(90, 76)
        Me.TReferencia.Size = New System.Drawing.Size(100, 20)
        Me.TReferencia.TabIndex = 2
        Me.TReferencia.Name = "TReferencia"
        '
        'LReferencia
        '
        Me.LReferencia.Location = New System.Drawing.Point(195, 79)
        Me.LReferencia.Size = New System.Drawing.Size(95, 17)
        Me.LReferencia.Text = ""
        Me.LReferencia.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold)
        Me.LReferencia.Name = "LReferencia"
        '
        'LTarifa
        '
        Me.LTarifa.Location = New System.Drawing.Point(90, 107)
        Me.LTarifa.Size = New System.Drawing.Size(100, 17)
        Me.LTarifa.Text = ""
        Me.LTarifa.Name = "LTarifa"
        '
        'PanelGenerico
        '
        Me.PanelGenerico.Controls.Add(Me.LGenericoCif)
        Me.PanelGenerico.Controls.Add(Me.TGenericoCif)
        Me.PanelGenerico.Controls.Add(Me.LGenericoNombre)
        Me.PanelGenerico.Controls.Add(Me.TGenericoNombre)
        Me.PanelGenerico.Controls.Add(Me.LabelControl2)
        Me.PanelGenerico.Controls.Add(Me.TGenericoCodPostal)
        Me.PanelGenerico.Location = New System.Drawing.Point(300, 44)
        Me.PanelGenerico.Size = New System.Drawing.Size(292, 95)
        Me.PanelGenerico.TabIndex = 3
        Me.PanelGenerico.Visible = False
        Me.PanelGenerico.Name = "PanelGenerico"
        '
        'LGenericoCif
        '
        Me.LGenericoCif.Location = New System.Drawing.Point(8, 9)
        Me.LGenericoCif.Size = New System.Drawing.Size(60, 17)
        Me.LGenericoCif.Text = "NIF"
        Me.LGenericoCif.Name = "LGenericoCif"
        '
        'TGenericoCif
        '
        Me.TGenericoCif.Location = New System.Drawing.Point(75, 6)
        Me.TGenericoCif.Size = New System.Drawing.Size(120, 20)
        Me.TGenericoCif.TabIndex = 0
        Me.TGenericoCif.Name = "TGenericoCif"
        '
        'LGenericoNombre
        '
        Me.LGenericoNombre.Location = New System.Drawing.Point(8, 37)
        Me.LGenericoNombre.Size = New System.Drawing.Size(60, 17)
        Me.LGenericoNombre.Text = "Nombre"
        Me.LGenericoNombre.Name = "LGenericoNombre"
        '
        'TGenericoNombre
        '
        Me.TGenericoNombre.Location = New System.Drawing.Point(75, 34)
        Me.TGenericoNombre.Size = New System.Drawing.Size(210, 20)
        Me.TGenericoNombre.TabIndex = 1
        Me.TGenericoNombre.Name = "TGenericoNombre"
        '
        'LabelControl2
        '
        Me.LabelControl2.Location = New System.Drawing.Point(8, 65)
        Me.LabelControl2.Size = New System.Drawing.Size(60, 17)
        Me.LabelControl2.Text = "C. postal"
        Me.LabelControl2.Name = "LabelControl2"
        '
        'TGenericoCodPostal
        '
        Me.TGenericoCodPostal.Location = New System.Drawing.Point(75, 62)
        Me.TGenericoCodPostal.Size = New System.Drawing.Size(80, 20)
        Me.TGenericoCodPostal.TabIndex = 2
        Me.TGenericoCodPostal.Name = "TGenericoCodPostal"
        '
        'GrImportes
        '
        Me.GrImportes.Controls.Add(Me.Label9)
        Me.GrImportes.Controls.Add(Me.TTotal)
        Me.GrImportes.Controls.Add(Me.LTotal)
        Me.GrImportes.Controls.Add(Me.LInfoT1)
        Me.GrImportes.Controls.Add(Me.LInfoT2)
        Me.GrImportes.Controls.Add(Me.Label5)
        Me.GrImportes.Controls.Add(Me.LBase)
        Me.GrImportes.Controls.Add(Me.Label7)
        Me.GrImportes.Controls.Add(Me.LIva)
        Me.GrImportes.Controls.Add(Me.Label14)
        Me.GrImportes.Controls.Add(Me.LTipIva)
        Me.GrImportes.Controls.Add(Me.LPorcIva)
        Me.GrImportes.Location = New System.Drawing.Point(609, 46)
        Me.GrImportes.Size = New System.Drawing.Size(292, 150)
        Me.GrImportes.TabIndex = 1
        Me.GrImportes.Text = "Importes"
        Me.GrImportes.Name = "GrImportes"
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(10, 23)
        Me.Label9.Size = New System.Drawing.Size(60, 17)
        Me.Label9.Text = "Total"
        Me.Label9.Name = "Label9"
        '
        'TTotal
        '
        Me.TTotal.Location = New System.Drawing.Point(75, 20)
        Me.TTotal.Size = New System.Drawing.Size(100, 20)
        Me.TTotal.TabIndex = 0
        Me.TTotal.Name = "TTotal"
        '
        'LTotal
        '
        Me.LTotal.Location = New System.Drawing.Point(180, 23)
        Me.LTotal.Size = New System.Drawing.Size(105, 17)
        Me.LTotal.Text = ""
        Me.LTotal.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold)
        Me.LTotal.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.LTotal.Name = "LTotal"
        '
        'LInfoT1
        '
        Me.LInfoT1.Location = New System.Drawing.Point(10, 44)
        Me.LInfoT1.Size = New System.Drawing.Size(270, 17)
        Me.LInfoT1.Text = "L: escribir las líneas"
        Me.LInfoT1.ForeColor = System.Drawing.Color.Gray
        Me.LInfoT1.Visible = False
        Me.LInfoT1.Name = "LInfoT1"
        '
        'LInfoT2
        '
        Me.LInfoT2.Location = New System.Drawing.Point(10, 61)
        Me.LInfoT2.Size = New System.Drawing.Size(270, 17)
        Me.LInfoT2.Text = "U: líneas de la última factura del proveedor"
        Me.LInfoT2.ForeColor = System.Drawing.Color.Gray
        Me.LInfoT2.Visible = False
        Me.LInfoT2.Name = "LInfoT2"
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(10, 82)
        Me.Label5.Size = New System.Drawing.Size(60, 17)
        Me.Label5.Text = "Base"
        Me.Label5.Name = "Label5"
        '
        'LBase
        '
        Me.LBase.Location = New System.Drawing.Point(75, 82)
        Me.LBase.Size = New System.Drawing.Size(100, 17)
        Me.LBase.Text = ""
        Me.LBase.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.LBase.Name = "LBase"
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(10, 104)
        Me.Label7.Size = New System.Drawing.Size(60, 17)
        Me.Label7.Text = "IVA"
        Me.Label7.Name = "Label7"
        '
        'LIva
        '
        Me.LIva.Location = New System.Drawing.Point(75, 104)
        Me.LIva.Size = New System.Drawing.Size(100, 17)
        Me.LIva.Text = ""
        Me.LIva.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.LIva.Name = "LIva"
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(10, 126)
        Me.Label14.Size = New System.Drawing.Size(60, 17)
        Me.Label14.Text = "Tipo IVA"
        Me.Label14.Name = "Label14"
        '
        'LTipIva
        '
        Me.LTipIva.Location = New System.Drawing.Point(75, 126)
        Me.LTipIva.Size = New System.Drawing.Size(60, 17)
        Me.LTipIva.Text = ""
        Me.LTipIva.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold)
        Me.LTipIva.Name = "LTipIva"
        '
        'LPorcIva
        '
        Me.LPorcIva.Location = New System.Drawing.Point(140, 126)
        Me.LPorcIva.Size = New System.Drawing.Size(60, 17)
        Me.LPorcIva.Text = ""
        Me.LPorcIva.Name = "LPorcIva"
        '
        'GrPago
        '
        Me.GrPago.Controls.Add(Me.LLFechaPago)
        Me.GrPago.Controls.Add(Me.TFechaPago)
        Me.GrPago.Controls.Add(Me.LFechaPago)
        Me.GrPago.Controls.Add(Me.LEnviar)
        Me.GrPago.Controls.Add(Me.Label8)
        Me.GrPago.Controls.Add(Me.CoFormaPago)
        Me.GrPago.Controls.Add(Me.Label6)
        Me.GrPago.Controls.Add(Me.CoDocPago)
        Me.GrPago.Controls.Add(Me.Label2)
        Me.GrPago.Controls.Add(Me.CoBanco)
        Me.GrPago.Location = New System.Drawing.Point(3, 199)
        Me.GrPago.Size = New System.Drawing.Size(898, 75)
        Me.GrPago.TabIndex = 2
        Me.GrPago.Text = "Pago"
        Me.GrPago.Name = "GrPago"
        '
        'LLFechaPago
        '
        Me.LLFechaPago.Location = New System.Drawing.Point(10, 23)
        Me.LLFechaPago.Size = New System.Drawing.Size(95, 17)
        Me.LLFechaPago.Text = "Fecha de pago"
        Me.LLFechaPago.Name = "LLFechaPago"
        '
        'TFechaPago
        '
        Me.TFechaPago.Location = New System.Drawing.Point(110, 20)
        Me.TFechaPago.Size = New System.Drawing.Size(100, 20)
        Me.TFechaPago.TabIndex = 0
        Me.TFechaPago.Name = "TFechaPago"
        '
        'LFechaPago
        '
        Me.LFechaPago.Location = New System.Drawing.Point(215, 23)
        Me.LFechaPago.Size = New System.Drawing.Size(90, 17)
        Me.LFechaPago.Text = ""
        Me.LFechaPago.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold)
        Me.LFechaPago.Name = "LFechaPago"
        '
        'LEnviar
        '
        Me.LEnviar.Location = New System.Drawing.Point(310, 23)
        Me.LEnviar.Size = New System.Drawing.Size(30, 17)
        Me.LEnviar.Text = ""
        Me.LEnviar.Name = "LEnviar"
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(350, 23)
        Me.Label8.Size = New System.Drawing.Size(100, 17)
        Me.Label8.Text = "Forma de pago"
        Me.Label8.Name = "Label8"
        '
        'CoFormaPago
        '
        Me.CoFormaPago.Location = New System.Drawing.Point(455, 20)
        Me.CoFormaPago.Size = New System.Drawing.Size(180, 20)
        Me.CoFormaPago.TabIndex = 1
        Me.CoFormaPago.Name = "CoFormaPago"
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(350, 49)
        Me.Label6.Size = New System.Drawing.Size(100, 17)
        Me.Label6.Text = "Documento de pago"
        Me.Label6.Name = "Label6"
        '
        'CoDocPago
        '
        Me.CoDocPago.Location = New System.Drawing.Point(455, 46)
        Me.CoDocPago.Size = New System.Drawing.Size(180, 20)
        Me.CoDocPago.TabIndex = 2
        Me.CoDocPago.Name = "CoDocPago"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(650, 23)
        Me.Label2.Size = New System.Drawing.Size(50, 17)
        Me.Label2.Text = "Banco"
        Me.Label2.Name = "Label2"
        '
        'CoBanco
        '
        Me.CoBanco.Location = New System.Drawing.Point(705, 20)
        Me.CoBanco.Size = New System.Drawing.Size(180, 20)
        Me.CoBanco.TabIndex = 3
        Me.CoBanco.Name = "CoBanco"
        '
        'GrDetalle
        '
        Me.GrDetalle.Controls.Add(Me.StrGrLineas)
        Me.GrDetalle.Controls.Add(Me.LNomArt)
        Me.GrDetalle.Controls.Add(Me.LCantidad)
        Me.GrDetalle.Controls.Add(Me.LPrecio)
        Me.GrDetalle.Location = New System.Drawing.Point(3, 277)
        Me.GrDetalle.Size = New System.Drawing.Size(898, 170)
        Me.GrDetalle.TabIndex = 3
        Me.GrDetalle.Text = "Líneas"
        Me.GrDetalle.Name = "GrDetalle"
        '
        'StrGrLineas
        '
        Me.StrGrLineas.Location = New System.Drawing.Point(10, 18)
        Me.StrGrLineas.Size = New System.Drawing.Size(878, 120)
        Me.StrGrLineas.TabIndex = 0
        Me.StrGrLineas.Name = "StrGrLineas"
        '
        'LNomArt
        '
        Me.LNomArt.Location = New System.Drawing.Point(10, 143)
        Me.LNomArt.Size = New System.Drawing.Size(500, 17)
        Me.LNomArt.Text = ""
        Me.LNomArt.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold)
        Me.LNomArt.Name = "LNomArt"
        '
        'LCantidad
        '
        Me.LCantidad.Location = New System.Drawing.Point(520, 143)
        Me.LCantidad.Size = New System.Drawing.Size(150, 17)
        Me.LCantidad.Text = ""
        Me.LCantidad.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold)
        Me.LCantidad.ForeColor = System.Drawing.Color.Blue
        Me.LCantidad.Visible = False
        Me.LCantidad.Name = "LCantidad"
        '
        'LPrecio
        '
        Me.LPrecio.Location = New System.Drawing.Point(680, 143)
        Me.LPrecio.Size = New System.Drawing.Size(150, 17)
        Me.LPrecio.Text = ""
        Me.LPrecio.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold)
        Me.LPrecio.ForeColor = System.Drawing.Color.Blue
        Me.LPrecio.Visible = False
        Me.LPrecio.Name = "LPrecio"
        '
        'TObservaciones
        '
        Me.TObservaciones.Location = New System.Drawing.Point(3, 455)
        Me.TObservaciones.Size = New System.Drawing.Size(560, 20)
        Me.TObservaciones.TabIndex = 4
        Me.TObservaciones.Name = "TObservaciones"
        '
        'BActualizarCache
        '
        Me.BActualizarCache.Location = New System.Drawing.Point(600, 449)
        Me.BActualizarCache.Size = New System.Drawing.Size(140, 32)
        Me.BActualizarCache.TabIndex = 6
        Me.BActualizarCache.Text = "Actualizar caché"
        Me.BActualizarCache.Name = "BActualizarCache"
        '
        'BProcesar
        '
        Me.BProcesar.Location = New System.Drawing.Point(751, 449)
        Me.BProcesar.Size = New System.Drawing.Size(150, 32)
        Me.BProcesar.TabIndex = 5
        Me.BProcesar.Text = "F3 - Procesar"
        Me.BProcesar.Enabled = False
        Me.BProcesar.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold)
        Me.BProcesar.Name = "BProcesar"
        '
        'LVoz
        '
        Me.LVoz.Location = New System.Drawing.Point(3, 480)
        Me.LVoz.Size = New System.Drawing.Size(300, 17)
        Me.LVoz.Text = "Voz"
        Me.LVoz.Visible = False
        Me.LVoz.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold)
        Me.LVoz.Name = "LVoz"
        '
        'LGramatica
        '
        Me.LGramatica.Location = New System.Drawing.Point(310, 480)
        Me.LGramatica.Size = New System.Drawing.Size(200, 17)
        Me.LGramatica.Text = ""
        Me.LGramatica.Visible = False
        Me.LGramatica.Name = "LGramatica"
        '
        'TabLog
        '
        Me.TabLog.Controls.Add(Me.LvLog)
        Me.TabLog.Controls.Add(Me.BarraLog)
        Me.TabLog.Location = New System.Drawing.Point(4, 22)
        Me.TabLog.Name = "TabLog"
        Me.TabLog.Padding = New System.Windows.Forms.Padding(3)
        Me.TabLog.Size = New System.Drawing.Size(912, 528)
        Me.TabLog.TabIndex = 1
        Me.TabLog.Text = "Log"
        Me.TabLog.UseVisualStyleBackColor = True
        '
        'LvLog
        '
        Me.LvLog.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LvLog.FullRowSelect = True
        Me.LvLog.HideSelection = False
        Me.LvLog.Location = New System.Drawing.Point(3, 28)
        Me.LvLog.MultiSelect = False
        Me.LvLog.Name = "LvLog"
        Me.LvLog.Size = New System.Drawing.Size(906, 497)
        Me.LvLog.TabIndex = 1
        Me.LvLog.UseCompatibleStateImageBehavior = False
        Me.LvLog.View = System.Windows.Forms.View.Details
        '
        'BarraLog
        '
        Me.BarraLog.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TSB_Copiar, Me.TSB_Borrar, Me.ToolStripSeparator5, Me.TSB_VerDoc, Me.ToolStripSeparator6, Me.TSB_VerAsiento, Me.ToolStripSeparator7, Me.TSB_VerCartera})
        Me.BarraLog.Location = New System.Drawing.Point(3, 3)
        Me.BarraLog.Name = "BarraLog"
        Me.BarraLog.Size = New System.Drawing.Size(906, 25)
        Me.BarraLog.TabIndex = 0
        '
        'TSB_Copiar
        '
        Me.TSB_Copiar.Name = "TSB_Copiar"
        Me.TSB_Copiar.Text = "Copiar"
        '
        'TSB_Borrar
        '
        Me.TSB_Borrar.Name = "TSB_Borrar"
        Me.TSB_Borrar.Text = "Borrar"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        '
        'TSB_VerDoc
        '
        Me.TSB_VerDoc.Name = "TSB_VerDoc"
        Me.TSB_VerDoc.Text = "Ver documento"
        Me.TSB_VerDoc.Enabled = False
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        '
        'TSB_VerAsiento
        '
        Me.TSB_VerAsiento.Name = "TSB_VerAsiento"
        Me.TSB_VerAsiento.Text = "Ver asiento"
        Me.TSB_VerAsiento.Enabled = False
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        '
        'TSB_VerCartera
        '
        Me.TSB_VerCartera.Name = "TSB_VerCartera"
        Me.TSB_VerCartera.Text = "Ver cartera"
        Me.TSB_VerCartera.Enabled = False
        '
        'Timer1
        '
        Me.Timer1.Interval = 500
        '
        'FrmDoc
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(920, 600)
        Me.Controls.Add(Me.TabC)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.KeyPreview = True
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "FrmDoc"
        Me.Text = "Nuevo doc."
        Me.ToolTip1.SetToolTip(Me.TObservaciones, "Observaciones")
        Me.ToolTip1.SetToolTip(Me.LTarifa, "Tarifa")
        CType(Me.PanelGenerico, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TGenericoCif, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TGenericoNombre, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TGenericoCodPostal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CoFormaPago, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CoDocPago, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CoBanco, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictDoc, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.TabC.ResumeLayout(False)
        Me.TabC.PerformLayout()
        Me.TabDocumentos.ResumeLayout(False)
        Me.TabDocumentos.PerformLayout()
        Me.TS_Ultimo.ResumeLayout(False)
        Me.TS_Ultimo.PerformLayout()
        Me.GrDatosDocumento.ResumeLayout(False)
        Me.GrDatosDocumento.PerformLayout()
        Me.PanelGenerico.ResumeLayout(False)
        Me.PanelGenerico.PerformLayout()
        Me.GrImportes.ResumeLayout(False)
        Me.GrImportes.PerformLayout()
        Me.GrPago.ResumeLayout(False)
        Me.GrPago.PerformLayout()
        Me.GrDetalle.ResumeLayout(False)
        Me.GrDetalle.PerformLayout()
        Me.TabLog.ResumeLayout(False)
        Me.TabLog.PerformLayout()
        Me.BarraLog.ResumeLayout(False)
        Me.BarraLog.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub


    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents TabC As System.Windows.Forms.TabControl
    Friend WithEvents TabDocumentos As System.Windows.Forms.TabPage
    Friend WithEvents TabLog As System.Windows.Forms.TabPage
    Friend WithEvents BarraLog As System.Windows.Forms.ToolStrip
    Friend WithEvents TSB_Copiar As System.Windows.Forms.ToolStripButton
    Friend WithEvents TSB_Borrar As System.Windows.Forms.ToolStripButton
    Friend WithEvents LvLog As System.Windows.Forms.ListView
    Friend WithEvents BProcesar As System.Windows.Forms.Button
    Friend WithEvents GrDatosDocumento As System.Windows.Forms.GroupBox
    Friend WithEvents LTotal As System.Windows.Forms.Label
    Friend WithEvents TTotal As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents LIva As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents LBase As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents LReferencia As System.Windows.Forms.Label
    Friend WithEvents TReferencia As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents LProveedor As System.Windows.Forms.Label
    Friend WithEvents TProveedor As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents LFecha As System.Windows.Forms.Label
    Friend WithEvents TFecha As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents LProveedorNombre As System.Windows.Forms.Label
    Friend WithEvents GrImportes As System.Windows.Forms.GroupBox
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AbrirEnNexusMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents VerAsientoMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents VerCarteraMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GrPago As System.Windows.Forms.GroupBox
    Friend WithEvents TFechaPago As System.Windows.Forms.TextBox
    Friend WithEvents LFechaPago As System.Windows.Forms.Label
    Friend WithEvents LLFechaPago As System.Windows.Forms.Label
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents TipoDocMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ALBARANMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FACTURAMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LNregistros As System.Windows.Forms.Label
    Friend WithEvents PictDoc As System.Windows.Forms.PictureBox
    Friend WithEvents GrDetalle As System.Windows.Forms.GroupBox
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents TSB_VerDoc As System.Windows.Forms.ToolStripButton
    Friend WithEvents TSB_VerAsiento As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents TSB_VerCartera As System.Windows.Forms.ToolStripButton
    Friend WithEvents TS_Ultimo As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripLabel1 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripSeparator8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents BAbrirDoc As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator9 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents BVerAsiento As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator10 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents BVerCartera As System.Windows.Forms.ToolStripButton
    Friend WithEvents LTipoDoc As System.Windows.Forms.ToolStripLabel
    Friend WithEvents LIdNexus As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripSeparator11 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents LLNumInterno As System.Windows.Forms.ToolStripLabel
    Friend WithEvents LNumInterno As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripSeparator12 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents StrGrLineas As StrControles.StrGrid
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents LPorcIva As System.Windows.Forms.Label
    Friend WithEvents LTipIva As System.Windows.Forms.Label
    Friend WithEvents ToolStripLabel2 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents LSerie As System.Windows.Forms.ToolStripLabel
    Friend WithEvents LNumero As System.Windows.Forms.ToolStripLabel
    Friend WithEvents LEnviar As System.Windows.Forms.Label
    Friend WithEvents ToolStripSeparator13 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents LLImporte As System.Windows.Forms.ToolStripLabel
    Friend WithEvents LTotalDoc As System.Windows.Forms.ToolStripLabel
    Friend WithEvents LPrecio As System.Windows.Forms.Label
    Friend WithEvents LCantidad As System.Windows.Forms.Label
    Friend WithEvents LNomArt As System.Windows.Forms.Label
    Friend WithEvents BActualizarCache As System.Windows.Forms.Button
    Friend WithEvents LInfoT2 As System.Windows.Forms.Label
    Friend WithEvents LInfoT1 As System.Windows.Forms.Label
    Friend WithEvents LTarifa As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents ToolStripSeparator16 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents PedirDescripcionArticuloCeroMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents LVoz As System.Windows.Forms.Label
    Friend WithEvents LGramatica As System.Windows.Forms.Label
    Friend WithEvents ActivarControlPorVozToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PanelGenerico As DevExpress.XtraEditors.PanelControl
    Friend WithEvents TGenericoCodPostal As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelControl2 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents TGenericoNombre As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LGenericoNombre As DevExpress.XtraEditors.LabelControl
    Friend WithEvents TGenericoCif As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LGenericoCif As DevExpress.XtraEditors.LabelControl
    Friend WithEvents OfertaMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CoDocPago As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents CoFormaPago As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents CoBanco As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents Label8 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents TObservaciones As TextBox
#End Region
End Class

Imports StrA3
Imports SW
Imports StrControles


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class FrmDoc
    Inherits System.Windows.Forms.Form

    Private _d As __StrDocus
    Private _Activado As Boolean
    Private _ColLinea, _ColBuscar, _ColCodigo, _ColNombre, _ColCuenta, _ColCantidad, _ColPrecio,
        _ColImporte, _ColDto1, _ColDto2, _ColDto3, _ColDto4, _ColBase, _ColTipIva, _ColPorcIva, _ColNumSerie As Integer

    Private _Voz As StrVoz.__StrVoz
    Private _GramaticaGeneral, _GramaticaNumeros, _GramaticaAlfabeto As System.Speech.Recognition.Grammar

#Region " Cosas Generadas automáticamente "

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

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

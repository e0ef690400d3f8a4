' Declares the controls and private state of a DevExpress form that is marked as
' designer-generated and split across partial class files. No logic runs here, so these fields are
' used only by code in the other parts of the class.
Imports System.IO.Ports
Imports AppPLCsToSTR
Imports DevExpress.Utils
Imports DevExpress.XtraEditors
Imports VALRITO
Imports VALRITO.Types.StrDatosEntry
Imports VALRITO.Data.[Interface]
Imports VALRITO.App
Imports StrDX
Imports StrDX.ListadosAuto
Imports StrExtensiones
Imports StrGeneradorArchivos
Imports StrMaestroDX.MaestroProductoBuscarDialog
Imports StrPLCsProduccion
Imports QuataVan.Clases
Imports StrTrazaApi
Imports StrTrazaApi.FW
Imports StrTrazaApi.FW.SerialPort
Imports StrTrazaCore
Imports StrTrazaCore.__Core.__Empresa.__Producto
Imports System.ComponentModel
Imports DevExpress.XtraEditors.Repository
Imports StrTrazaCore.__Core.__Empresa.__Produccion
Imports VALRITO.Data.Query


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FrmPaletizadoAutomatico
    Inherits DevExpress.XtraEditors.XtraForm

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' These controls are declared WithEvents, so any method with a Handles clause on them is
    ''' attached automatically. Assigning a new instance to a field moves those handlers to the new
    ''' control.
    ''' </summary>
    Friend WithEvents LModo As DevExpress.XtraEditors.LabelControl
    Friend WithEvents CoModoGeneracionPalets As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents BFinalizarOt As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents LabelControl25 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents TLineasEncajadoIdCaja As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelControl26 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl27 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents TTiposTerceroManuales As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelControl28 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents ChLinea7 As DevExpress.XtraEditors.CheckButton

    Private _numLineas As Integer
    Private _lineasProduccion As String
    ''' <summary>
    ''' ReadOnly, so it can be assigned only in its declaration or in a constructor of this class,
    ''' and no initializer is given here.
    ''' </summary>
    Private ReadOnly _StrP As __QuataVan

    Private _articulo As StrTrazaCore.__Core.__Empresa.__Producto.DefArticulo
    ''' <summary>
    ''' Also ReadOnly with no initializer, so any value must come from a constructor.
    ''' </summary>
    Private ReadOnly _producto As StrTrazaCore.__Core.__Empresa.__Producto

    Private _OP As String

    Private _StrGridOOTT As XtraGridManager
    Private _StrGridPalets As XtraGridManager

    ''' <summary>
    ''' Boolean fields start as False until code in another part sets them.
    ''' </summary>
    Private _formActivado As Boolean
    Private _formCargado As Boolean

    Private _grafico As StrTrazaCore.__Core.__Empresa.__Produccion.__GraficoProduccion
    Private _HoraRefresco As DateTime

#Region "Visor FRM lecturas"


    ''' <summary>
    ''' Two separate instances of the same viewer form type are kept, one per field.
    ''' </summary>
    Private _frmVisorLecturas_1 As FrmPaletizadoAutomaticoVisor

    Private _frmVisorLecturas_2 As FrmPaletizadoAutomaticoVisor


#End Region

End Class

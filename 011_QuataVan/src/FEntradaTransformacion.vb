' Declares the fields of a DevExpress XtraForm: designer-generated labels and buttons, plus the
' private state that the form's code keeps between events. The labels come in two groups with the
' suffixes Nat and Esp. Both groups hold article code, name, id and net-weight labels, and the Esp
' group also has tare, gross and expiry labels. None of the fields is initialised here, so each
' starts at its type's default value until other code assigns it.
Imports StrTrazaCore

Imports QuataVan.__QuataVan

Imports VALRITO.Data
Imports VALRITO.Extensions
Imports VALRITO.Types

Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Grid
Imports StrTrazaCore.__Core.__Empresa
Imports StrTrazaCore.__Core

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FEntradaTransformacion
    Inherits DevExpress.XtraEditors.XtraForm

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets methods with a Handles clause bind to these controls' events. Assigning a
    ''' new control to a field moves those handlers onto it.
    ''' </summary>
    Friend WithEvents LNetoNat As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl39 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LNombreArticuloNat As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LCodArticuloNat As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LIdNat As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl25 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl26 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl27 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents PanelDatosEspeciasNat As DevExpress.XtraEditors.PanelControl
    Friend WithEvents LTaraEsp As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LBrutoEsp As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl66 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl67 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LFechaCaducidadEsp As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl71 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LNetoEsp As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl73 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LNombreArticuloEsp As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LCodArticuloEsp As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LIdEsp As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl77 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl78 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl79 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LSerieDestino As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl16 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents BForzarLoteNat As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents BOtrasEntradas As DevExpress.XtraEditors.SimpleButton

    ''' <summary>
    ''' Integer fields start at 0, Booleans at False and Strings at Nothing. Code that reads
    ''' _codigoLineaActual or _lineaCargada before either is set therefore gets Nothing.
    ''' </summary>
    Private _StrP As __QuataVan
    Private _numeroLineas As Integer
    Private _codigoLineaActual As String
    Private _lineaActual As Integer
    Private _formCargado As Boolean
    Private _formActivado As Boolean

    ''' <summary>
    ''' All three grid managers stay Nothing until they are assigned, so any call through them must
    ''' come after they are created.
    ''' </summary>
    Private _strGridLog As StrDX.XtraGridManager
    Private _strGridMermas As StrDX.XtraGridManager
    Private _strGridLotes As StrDX.XtraGridManager

    Private _idLoteDestino As Integer
    ''' <summary>
    ''' The trailing ? makes this field Nullable, so FormulaStructure is a value type. HasValue
    ''' tells "no formula" apart from a default-filled structure.
    ''' </summary>
    Private _formulaStructure As __Formulas.FormulaStructure?
    Private _rowLote As IRow
    ''' <summary>
    ''' A nullable Boolean has three states: True, False, or Nothing when no value has been set.
    ''' </summary>
    Private _naturales As Boolean?
    Private _lineaCargada As String

End Class

' Holds the designer-created controls of a form built on DevExpress XtraForm, along with the
' private state that the form's code shares. The controls include grids with their GridView
' fields, buttons, lookups, labels, a split container and text editors. Each control field is
' declared WithEvents, so handler methods can bind to its events with Handles clauses. The private
' fields below the controls hold the form's working state and start at their default values.
Imports DevExpress.Data.Filtering
Imports DevExpress.XtraBars
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraTab
Imports StrDX
Imports StrTrazaCore

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FOrdenCorte
    Inherits XtraForm

    ''' <summary>
    ''' Required designer variable.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Because these fields are WithEvents, assigning a new control to one moves any Handles-bound
    ''' handlers from the old control to the new one. Setting a field to Nothing detaches those
    ''' handlers.
    ''' </summary>
    Friend WithEvents GridTiempos As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridView9 As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents BCambiarRecursos As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents BCalcularTiempos As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents TDescansos As DevExpress.XtraEditors.ButtonEdit
    Friend WithEvents LabelControl5 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents BTiemposCambiarLineaProd As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents BTiemposGenerarOT As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents BBI_RehacerLista As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BOtActivar As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents SimpleButton1 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents SimpleButton2 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents SL_LineaProdOT As DevExpress.XtraEditors.SearchLookUpEdit
    Friend WithEvents GridView10 As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents LabelControl8 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents BOTDefinitiva As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents BOtPasarProvisional As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents BOtMas As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents BOtBorrar As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents BOtEditar As DevExpress.XtraEditors.SimpleButton
    ''' <summary>
    ''' SplitContainerControl divides its area into two panels, and the user can drag the splitter
    ''' between them.
    ''' </summary>
    Friend WithEvents SplitC_OT As DevExpress.XtraEditors.SplitContainerControl
    Friend WithEvents PanelControl6 As DevExpress.XtraEditors.PanelControl
    Friend WithEvents GridOtDetalle As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridView11 As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents PanelControl7 As DevExpress.XtraEditors.PanelControl
    Friend WithEvents SimpleButton7 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents SimpleButton8 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents SimpleButton9 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents SimpleButton10 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents SimpleButton12 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents SimpleButton13 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents LOtDetalle As DevExpress.XtraEditors.LabelControl
    Friend WithEvents BDetalleOtQuitar As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents BDetalleOTcambiarOP As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents BVerParte As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents BOtParte As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents BMoverHora As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents BDetalleAsignarRecursos As DevExpress.XtraEditors.SimpleButton
    ''' <summary>
    ''' TextEdit holds text, so any code that treats this value as a number of minutes has to
    ''' convert it first.
    ''' </summary>
    Friend WithEvents TMinutosCambioRef As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelControl9 As DevExpress.XtraEditors.LabelControl

    ''' <summary>
    ''' ReadOnly allows this field to be assigned only in its declaration or in a constructor of
    ''' this class. After that the reference cannot change, although the object it points to still
    ''' can.
    ''' </summary>
    Private ReadOnly _StrP As __QuataVan
    Private _TipoOrden As String
    Private _OrdenProd As String
    ''' <summary>
    ''' This flag starts as False and stays False until code in the class sets it.
    ''' </summary>
    Private _hayCambios As Boolean
    ''' <summary>
    ''' Each of these six XtraGridManager fields is Nothing until it is assigned. Calling a member
    ''' through one before then raises a NullReferenceException.
    ''' </summary>
    Private _strGridTiempos As XtraGridManager
    Private _strGridResumen As XtraGridManager
    Private _strGridLineas As XtraGridManager
    Private _strGridOTs As XtraGridManager
    Private _strGridOtDetalle As XtraGridManager
    Private _strGridOrden As XtraGridManager

End Class

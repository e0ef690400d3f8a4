' Declares fields for a DevExpress form: toolbar items, buttons and a date editor are declared
' WithEvents so methods of this class can handle their events with Handles, and private fields
' hold a code, mode flags, text values, several __Maestro objects and one XtraGridManager per
' grid.
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid.Views.Grid.ViewInfo
Imports DevExpress.Utils.Menu
Imports DevExpress.XtraGrid.Views.Grid

Imports StrMaestroDX
Imports StrExtensiones
Imports DevExpress.XtraGrid

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FormPlantilla
    Inherits DevExpress.XtraEditors.XtraForm

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents BBI_ClonarOrden As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BUnidadesMP As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents BUnidadesPT As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents BBI_DeclararLoteSGI As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents TFechaDeclaracionLote As DevExpress.XtraEditors.ButtonEdit
    Friend WithEvents LabelControl5 As DevExpress.XtraEditors.LabelControl

    Private _StrP As __QuataVan
    Private _Codigo As String
    Private _EsPlantilla As Boolean
    Private _textoTipo As String
    Private _textoTipoLargo As String
    Private _campoCodigo As String
    ''' <summary>
    ''' These __Maestro fields and the grid managers below are declared without New, so they start
    ''' as Nothing and must be assigned before any member is used.
    ''' </summary>
    Private _Maestro As __Maestro
    Private _MaestroFases As __Maestro
    Private _MaestroMp As __Maestro
    Private _MaestroPt As __Maestro
    ''' <summary>
    ''' Both Boolean flags start as False until code sets them.
    ''' </summary>
    Private _hayCambios As Boolean
    Private _StrGridFases As StrDX.XtraGridManager
    Private _StrGridMP As StrDX.XtraGridManager
    Private _StrGridPT As StrDX.XtraGridManager
    Private _StrGridDetalle As StrDX.XtraGridManager
    Private _StrGridPedidos As StrDX.XtraGridManager
    Private _detalleEsMp As Boolean

End Class

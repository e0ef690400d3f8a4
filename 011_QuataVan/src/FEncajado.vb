' Declares the controls and private state of a designer-generated partial form class that derives
' from XtraForm. The controls are declared WithEvents, so handler methods in the class can attach
' to their events with Handles clauses. The private fields hold grid managers, context strings,
' the current article and expedition, grouped quantity counters, and flags and counters that event
' handlers can read and write between calls.
Imports DevExpress.Data.Filtering
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid.Views.Grid
Imports StrTrazaCore.__Core.__Empresa.__Producto
Imports StrTrazaCore.__Core.__Empresa.__Codificador
Imports System.Data.SqlClient
Imports StrTrazaCore.__Core.__Empresa.__Integracion
Imports VALRITO.Data
Imports VALRITO.App
Imports VALRITO.Data.Xpo
Imports StrTrazaCore.__Core.__Empresa.__Plataforma
Imports DevExpress.XtraGrid.Views.BandedGrid
Imports StrTrazaCore.__Core.__Empresa.__CentroTrabajo
Imports StrGeneradorArchivos
Imports DevExpress.XtraBars.Alerter
Imports StrTrazaCore.__Core.__Empresa.__Produccion
Imports EcmPlcBase
Imports DevExpress.Utils
Imports StrTrazaApi.api.Empresa.Trazabilidad

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FEncajado
    Inherits DevExpress.XtraEditors.XtraForm

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Friend lets other code in the same assembly reach these controls. WithEvents lets their
    ''' events be handled declaratively, and it rebinds those handlers whenever a field is assigned
    ''' a new control instance.
    ''' </summary>
    Friend WithEvents LEstadoRobot As DevExpress.XtraEditors.LabelControl
    Friend WithEvents BFinalizarRobot As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents XtraTabPageLogPLC As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents LPaletStr As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LPaletRobot As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LLPaletRobot As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LPaletRobot2 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LLEncoladoStr As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LEncoladoStr As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LPvpEncolado As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LPLU As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LIdLote As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LkgMP As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LkgPT As DevExpress.XtraEditors.LabelControl
    Friend WithEvents Bkg As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents LPvpCentro As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LLog As DevExpress.XtraEditors.ListBoxControl
    Friend WithEvents LIdVariante As DevExpress.XtraEditors.LabelControl
    Friend WithEvents BUltimoEncolado As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents XtraTabPageTestigos As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents GridTestigos As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridView2 As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents PanelControl1 As DevExpress.XtraEditors.PanelControl
    Friend WithEvents SplitCLotes As DevExpress.XtraEditors.SplitContainerControl
    Friend WithEvents GridEncolados As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridView3 As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents PanelControl3 As DevExpress.XtraEditors.PanelControl
    Friend WithEvents LabelControl10 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl4 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents ListLotesPalet As DevExpress.XtraEditors.ListBoxControl
    Friend WithEvents BCambioRollo As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents TLote As System.Windows.Forms.TextBox
    Friend WithEvents LQr As DevExpress.XtraEditors.LabelControl

    Dim _StrP As __QuataVan
    Dim _gridOOTT As StrDX.XtraGridManager 'Gestión de gridOts
    ''' <summary>
    ''' These three fields share the manager type of the field above. Because they are separate
    ''' fields, each can hold a different manager instance.
    ''' </summary>
    Dim _gridDetalle As StrDX.XtraGridManager
    Dim _StrGridLotes As StrDX.XtraGridManager
    Dim _StrGridEncolados As StrDX.XtraGridManager
    ''' <summary>
    ''' These String fields stay Nothing until assigned, so code that reads them first should allow
    ''' for a null value.
    ''' </summary>
    Dim _OP As String
    Dim _OT As String
    Dim _LineaProd_Plan As String
    Dim _IpEtiquetadora As String


    Private _articulo As StrTrazaCore.__Core.__Empresa.__Producto.DefArticulo
    Private _expedicion As StrTrazaCore.__Core.__Empresa.__Producto.DefExpedicion
    ''' <summary>
    ''' This Integer field holds 0 until it is assigned.
    ''' </summary>
    Private _ordenPedido As Integer
    Private _OT_total As Cantidades
    ''' <summary>
    ''' The Cantidades counters come in triples with the suffixes total, prod and pte. There is one
    ''' triple for each of three scopes: OT, Ped and Pale.
    ''' </summary>
    Private _OT_prod As Cantidades
    Private _OT_pte As Cantidades
    Private _Ped_total As Cantidades
    Private _Ped_prod As Cantidades
    Private _Ped_pte As Cantidades
    Private _Pale_total As Cantidades
    Private _Pale_prod As Cantidades
    Private _Pale_pte As Cantidades

    Private _producto As StrTrazaCore.__Core.__Empresa.__Producto
    Private _grafico As StrTrazaCore.__Core.__Empresa.__Produccion.__GraficoProduccion
    ''' <summary>
    ''' Until it is assigned, this field holds the default Date value, which compares earlier than
    ''' any time taken from the clock.
    ''' </summary>
    Private _HoraRefresco As Date
    Private _lineaRobotPaletizado As Integer

    ''' <summary>
    ''' Both flags start as False, the Boolean default, and stay False until some code sets them.
    ''' </summary>
    Private _formActivado, _formCargado As Boolean

    ''' <summary>
    ''' These counters start at 0, and _ultimoLote starts as Nothing.
    ''' </summary>
    Private _cajasPreparar As Integer
    Private _udsPreparar As Integer
    Private _ultimoLote As String

End Class

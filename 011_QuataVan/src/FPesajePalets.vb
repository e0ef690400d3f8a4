' Declares part of a Windows Forms class that holds DevExpress labels, buttons, a combo box, a tab
' control with four pages, a grid with its view, list boxes, a check box and two StrEtiquetado
' components, plus private fields for form state. Each control is a Friend WithEvents field, so
' the class can attach handlers to its events with Handles clauses.
Imports StrTrazaCore
Imports StrTrazaCore.__Core.__Empresa
Imports StrDX

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FPesajePalets
    Inherits System.Windows.Forms.Form

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Each field here is Friend WithEvents, so code anywhere in this assembly can reach it.
    ''' Renaming one breaks any Handles clause that names it.
    ''' </summary>
    Friend WithEvents LabelControl9 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LFechaProduccion As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LLFechaProduccion As DevExpress.XtraEditors.LabelControl
    Friend WithEvents B0 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents LTipoPalet As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LTipoCaja As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LTipoPaletNombre As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LTipoCajaNombre As DevExpress.XtraEditors.LabelControl
    Friend WithEvents B2palets As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents B1palets As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents B0palets As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents BMenosPalets As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents BMasPalets As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents CoNPalets As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents LabelControl10 As DevExpress.XtraEditors.LabelControl
    ''' <summary>
    ''' The tab control has four pages. The detail, setup and log pages each pair with their own top
    ''' PanelControl field.
    ''' </summary>
    Friend WithEvents XtraTabC As DevExpress.XtraTab.XtraTabControl
    Friend WithEvents XtraTabPageResumen As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents XtraTabPageDetalle As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents PanelTopDetalle As DevExpress.XtraEditors.PanelControl
    Friend WithEvents GridDetalle As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridView1 As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents XtraTabPageSetup As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents PanelTopSetup As DevExpress.XtraEditors.PanelControl
    Friend WithEvents XtraTabPageLog As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents ListLog As DevExpress.XtraEditors.ListBoxControl
    Friend WithEvents PanelTopLog As DevExpress.XtraEditors.PanelControl
    ''' <summary>
    ''' StrEti and StrEtiMulti are two separate instances of the same StrEtiquetado type, so each
    ''' raises its own events and can be set up independently.
    ''' </summary>
    Friend WithEvents StrEti As StrTrazaCore.StrEtiquetado
    Friend WithEvents BModificarID As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents LabelControl12 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl11 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents StrEtiMulti As StrTrazaCore.StrEtiquetado
    Friend WithEvents ListLotesPalet As DevExpress.XtraEditors.ListBoxControl
    Friend WithEvents BEditarLote As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents GroupControl1 As DevExpress.XtraEditors.GroupControl
    Friend WithEvents ChComprobarExisteEncol As DevExpress.XtraEditors.CheckEdit

    ''' <summary>
    ''' Boolean fields start False, reference and String fields start Nothing, and _numeroRegistros
    ''' starts at 0 until assigned, so code reading them early must allow for those defaults.
    ''' </summary>
    Private _activado As Boolean
    Private _Aux_SeleccionPaletDePedido As __Aux_SeleccionPaletDePedido

    Private _producto As __Producto
    'ultimo Id que se ha introducido correctamente
    Private _ultimoId As String
    Private _hayCambios As Boolean

    ''' <summary>
    ''' _taraTeorica is Decimal and _netoTeorico is Double. An expression that mixes them widens to
    ''' Double, so the result loses Decimal's exact base-10 precision.
    ''' </summary>
    Private _taraTeorica As Decimal
    Private _netoTeorico As Double
    Private _formCargado As Boolean
    Private _sscc As String
    Private _dtElem As DataTable
    Private _id As String
    Private _numeroRegistros As Integer
    Private _strGridDetalle As XtraGridManager
    Private _idInicial As String
    Private _noEtiquetar As Boolean
    ''' <summary>
    ''' A Date field holds Date.MinValue until assigned, so comparing against that value shows
    ''' whether it was ever set.
    ''' </summary>
    Private _fechaEnvasadoLoteCambiado As Date
End Class

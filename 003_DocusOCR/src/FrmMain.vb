' Declares part of the main ribbon window: its designer component container, ribbon buttons,
' groups and a status item exposed as WithEvents fields, three private state fields, and a public
' event that other code can subscribe to.
Imports System.ComponentModel
Imports SW
Imports DevExpress.XtraBars.Ribbon
Imports DevExpress.XtraBars.Docking2010
Imports System.Speech
Imports VALRITO
Imports VALRITO.Sys
Imports StrA3
Imports DevExpress.XtraBars
Imports DevExpress.XtraEditors
Imports DevExpress.Utils
Imports DevExpress.XtraEditors.Repository

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class FrmMain
    Inherits DevExpress.XtraBars.Ribbon.RibbonForm

    ''' <summary>
    ''' Container the designer uses for the form's non-visual components.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses in the rest of the partial class attach to the items'
    ''' events.
    ''' </summary>
    Friend WithEvents BarButtonItemDocs As BarButtonItem
    Friend WithEvents RibbonPageGroup6 As RibbonPageGroup
    Friend WithEvents RibbonPageGroupUtilities As RibbonPageGroup
    Friend WithEvents BBI_ReportDesigner As BarButtonItem
    Friend WithEvents BBI_AIAgent As BarButtonItem
    Friend WithEvents BBI_SattyAdminPanel As BarButtonItem
    Friend WithEvents LSatty As BarStaticItem
    Friend WithEvents BBI_Contrato As BarButtonItem
    Dim _d As __StrDocus
    Dim _nxe As __NE
    ''' <summary>
    ''' Starts as False until code sets it.
    ''' </summary>
    Dim _shown As Boolean

    ''' <summary>
    ''' Se ha cambiado la empresa en el menú principal
    ''' </summary>
    ''' <remarks></remarks>
    Public Event EmpresaCambiada As EmpresaCambiadaEventHandler

End Class

' Designer-side part of a DevExpress form that declares its bar manager, three bars with the four
' dock controls around them, a button and four toggle switches, and keeps a read-only reference
' plus three grid-manager fields that the rest of the class uses.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class FrmPlanMateriaPrima
    Inherits DevExpress.XtraEditors.XtraForm

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Owned components are released only on an explicit Dispose, not when called from the
        ' finalizer.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base form is disposed in both cases so its own handles are freed.
        MyBase.Dispose(disposing)
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    Friend barManager1 As DevExpress.XtraBars.BarManager
    Friend bar1 As DevExpress.XtraBars.Bar
    Friend bar2 As DevExpress.XtraBars.Bar
    Friend bar3 As DevExpress.XtraBars.Bar
    Friend barDockControlTop As DevExpress.XtraBars.BarDockControl
    Friend barDockControlBottom As DevExpress.XtraBars.BarDockControl
    Friend barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Friend barDockControlRight As DevExpress.XtraBars.BarDockControl
    ''' <summary>
    ''' WithEvents lets handlers elsewhere in the class attach through Handles clauses.
    ''' </summary>
    Friend WithEvents BForzarTubo As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents BarToggleSwitchItem2 As DevExpress.XtraBars.BarToggleSwitchItem
    Friend WithEvents BarToggleSwitchItem3 As DevExpress.XtraBars.BarToggleSwitchItem
    Friend WithEvents BarToggleSwitchItem4 As DevExpress.XtraBars.BarToggleSwitchItem
    Friend WithEvents BTS_LimpiarTubo As DevExpress.XtraBars.BarToggleSwitchItem

    ''' <summary>
    ''' ReadOnly means it can be set only in a constructor or initializer.
    ''' </summary>
    Private ReadOnly _strP As __QuataVan
    Private _strGridStock As StrDX.XtraGridManager
    Private _strGridStockPlu As StrDX.XtraGridManager
    Private _strGridNecesidades As StrDX.XtraGridManager

End Class

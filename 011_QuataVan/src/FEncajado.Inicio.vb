' Part of a form that fills its line and labeller labels on demand from the company configuration
' in _StrP. The constructor stores the shared core object before building the product helper that
' depends on it.
Imports StrTrazaCore.__Core
Imports StrTrazaCore.StrDevice.Devices
Imports StrTrazaCore.__Bbdd
Imports DevExpress.Utils.VisualEffects
Imports DevExpress.XtraEditors
Imports AppPLCsToSTR
Imports StrTrazaCore.__Trazabilidad
Imports StrTrazaCore.__Comun
Imports VALRITO.App.Bll
Imports StrTrazaCore.__Core.__Empresa.__Produccion
Imports DevExpress.XtraBars
Imports StrTrazaCore.__Bbdd.DocumentationTables

Partial Public Class FEncajado
    Inherits DevExpress.XtraEditors.XtraForm

#Region "Variables Formulario"

    ''' <summary>
    ''' WithEvents lets methods on this form with a matching Handles clause respond to events raised
    ''' by the assigned object.
    ''' </summary>
    Private WithEvents _plc As __Paletizador

#End Region

    Private ReadOnly Property LineaProd_Real As String
        Get
            ' An empty label or the "..." placeholder falls back to the company's production line.
            ' Writing it back means later reads return the label text directly.
            If LNLineaFinal.Text = "" OrElse LNLineaFinal.Text = "..." Then LNLineaFinal.Text = _StrP.Core.Empresa.LineaProduccion
            Return LNLineaFinal.Text
        End Get
    End Property

    Private ReadOnly Property IpEtiquetadora As String
        Get
            ' The "..." placeholder means the labeller has not been resolved yet. The lookup runs
            ' while the label still shows it.
            If LEtiquetadora.Text = "..." Then
                Dim nombreAplicador As String = ""
                Dim ip As String = ""
                LEtiquetadora.Text = _StrP.Core.Empresa.Produccion.Maquinas.DimeMaquina(LNLineaFinal.Text, "Etiquetadora", nombreAplicador, ip)
                LEtiquetadora.Visible = False
                LNombreAplicador.Text = nombreAplicador
                _IpEtiquetadora = ip
            End If
            ' Once the label is filled, this returns the previously stored IP without repeating
            ' the lookup.
            Return _IpEtiquetadora
        End Get
    End Property

#Region "Eventos formulario"
    ''' <summary>
    ''' Index componente
    ''' </summary>
    ''' <param name="StrP_"></param>
    Public Sub New(StrP_ As __QuataVan)


        InitializeComponent()

        ' This must come first because the product constructor below reads _StrP.Core.
        _StrP = StrP_

        _producto = New StrTrazaCore.__Core.__Empresa.__Producto(_StrP.Core, LInfoComEti)
    End Sub

#End Region



End Class

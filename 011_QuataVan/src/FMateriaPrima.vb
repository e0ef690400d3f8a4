' Lists either work orders or production order lines for one date and state, for raw material
' review. The load handler fills both state combos, sets the date to today and creates the grid
' managers before the first fill, because every fill goes through the orders grid manager. The
' radio group picks the order type, shows the matching state combo and refills the list. The
' redo-list menu item refills it with the current filters.
Imports DevExpress.XtraBars
Imports StrDX.ClXtraEditors
Imports StrTrazaCore.__Core.__Empresa.__Produccion.__OrdenesProd
Imports StrDX
Imports SW.Util
Imports VALRITO.Data
Imports StrTrazaCore.__Core.__Empresa.__Produccion
Imports StrTrazaCore.__Core.__Articulos.__Lotes

Public Class FMateriaPrima
    ''' <summary>
    ''' Owning module; it supplies the database and the order services that fill the grid.
    ''' </summary>
    Private ReadOnly _StrP As __QuataVan

    Private _StrGridMP As XtraGridManager
    Private _StrGridOTs As XtraGridManager

    Public Sub New(StrP_ As __QuataVan)
        InitializeComponent()

        _StrP = StrP_
    End Sub


#Region "Menú"

    Private Sub BBI_Cerrar_ItemClick(sender As Object, e As ItemClickEventArgs) Handles BBI_Cerrar.ItemClick
        PulsarCerrar()
    End Sub

    ''' <summary>
    ''' Shows the error and returns False if Close throws.
    ''' </summary>
    Private Function PulsarCerrar() As Boolean
        Try
            Close()
            Return True
        Catch ex As Exception
            MostrarError(ex, "")
            Return False
        End Try
    End Function

#End Region

#Region "Eventos Form"

    Private Sub FMateriaPrima_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            ButtonEdit.CargarFuncionesFecha(TFecha)
            ComboBoxEdit.ComboRellenar(CoEstadoOT, __OrdenesTrabajo.Estados(), False, "Provisional", True, False, True)
            ComboBoxEdit.ComboRellenar(CoEstadoOP, __OrdenesProd.Estados(), False, "Provisional", True, False, True)

            TFecha.Text = Format(Now, "d")

            ' Both managers use the shared Db; production orders later reuse this same orders grid
            ' under another layout key.
            _StrGridOTs = New XtraGridManager(GridOTs, Db, "MatPrima_OTs", "Defecto", "", "", "")
            _StrGridMP = New XtraGridManager(GridMP, Db, "MatPrima_MP", "Defecto", "", "", "")
            Rellenar()
        Catch ex As Exception
            MostrarError(ex, "")
        End Try
    End Sub

#End Region

#Region "Relleno"


    Private Function Rellenar() As Boolean
        Try
            RellenarGridOTs()
            Return True
        Catch ex As Exception
            MostrarError(ex, "")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Index 0 hands the work-order filters to the work-order service; any other index builds its
    ''' own WHERE text. Returns False after showing any error.
    ''' </summary>
    Private Function RellenarGridOTs() As Boolean
        Try
            Select Case RaTipoOrden.SelectedIndex
                Case 0 ' ot 
                    Return _StrP.OrdenesTrabajo.RellenarGridOTs(_StrGridOTs, VALRITO.Types.Text.ToStringNullSafe(CoEstadoOT.EditValue), TFecha.Text, "")
                Case Else ' op
                    ' The always-true seed lets each optional filter be appended without checking
                    ' whether another came first; with no date and no state, every line is listed.
                    Dim sqlW = "0<1"
                    If TFecha.Text <> "" Then
                        sqlW &= Db.GetDateFilter("OP.Fecha", TFecha.Text, TFecha.Text, True, False)
                    End If
                    If CoEstadoOP.Text <> "" Then
                        ' The state text goes through Db.ToSql before it is joined into the
                        ' filter.
                        sqlW &= " AND OP.Estado=" & Db.ToSql(CoEstadoOP.Text)
                    End If
                    Dim sql = _StrP.OrdenesProd.SqlListaLineas(sqlW)

                    Return _StrGridOTs.RellenaLista("MatPrima_OP", "Defecto", sql, "")
            End Select
        Catch ex As Exception
            MostrarError(ex, "")
            Return False
        End Try
    End Function


#End Region

#Region "Actions"


    Private Sub BBI_RehacerLista_ItemClick(sender As Object, e As ItemClickEventArgs) Handles BBI_RehacerLista.ItemClick
        Rellenar()
    End Sub

    ''' <summary>
    ''' Reads _StrP.Db on each call instead of keeping its own copy of the reference.
    ''' </summary>
    Private Function Db() As VALRITO.Data.IDb
        Return _StrP.Db
    End Function

#End Region

#Region "Radio"

    ''' <summary>
    ''' Switching type swaps the visible state filter and reloads at once, so the grid never shows
    ''' the other type's rows.
    ''' </summary>
    Private Sub RaTipoOrden_SelectedIndexChanged(sender As Object, e As EventArgs) Handles RaTipoOrden.SelectedIndexChanged
        Try
            Select Case RaTipoOrden.SelectedIndex
                Case 0 ' OT
                    GrEstadoOP.Visible = False
                    GrEstadoOT.Visible = True
                Case Else ' OP 
                    GrEstadoOP.Visible = True
                    GrEstadoOT.Visible = False
            End Select
            Rellenar()
        Catch ex As Exception
            MostrarError(ex, "")
        End Try
    End Sub

#End Region
End Class

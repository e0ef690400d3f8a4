' Lets the user change the Unidades value on raw-material and final-product records, and send a
' lot declaration for the current order. The raw-material handler writes one record, then can run
' a single SQL UPDATE on the final-product table for rows whose ArtGenMP matches the raw
' material's ArtGen. The final-product handler instead writes each selected grid row through
' _MaestroPt.Actualizar. Grids are reloaded with RellenaMp or RellenaPt afterwards, and every
' handler routes exceptions to MostrarError.
Imports DevExpress.Utils
Imports DevExpress.XtraBars
Imports DevExpress.XtraGrid.Columns
Imports StrDX
Imports StrExtensiones.Extensiones
Imports StrMaestroDX
Imports StrTrazaCore
Imports SW.Util

Partial Public Class FormPlantilla
    Inherits DevExpress.XtraEditors.XtraForm

#Region "Detalle producto final"
    Private Sub BUnidades_Click(sender As Object, e As EventArgs) Handles BUnidadesMP.Click
        Try
            Dim codigoM As String = CodigoLineaActual(True, True)

            ' An empty code means no raw-material line is selected, which leads to the message in
            ' the Else branch.
            If codigoM <> "" Then
                Dim art As String = _MaestroMp.ValorCampo_s(codigoM, "ArtGen", False)
                Dim u As String = _MaestroMp.ValorCampo(codigoM, "Unidades", False).ToString
                If StrInputBox("Unidades", u, True, False, "", False, False, True, False) Then

                    _MaestroMp.Actualizar(codigoM, {"Unidades"}, {u.A_Integer}, Nothing, "", False, False, True)

                    ' With ArtGen 'X' and an entry of 12, every final-product row matching
                    ' CondicionFase with ArtGenMP='X' gets Unidades=12.
                    If MsgBox("¿Desea aplicar estas mismas unidades al producto final con materia prima del tipo '" & art & "'?",
                              MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                        Dim sql As String
                        sql = "UPDATE " & _MaestroPt.Tabla & " SET Unidades=" & u.A_Integer.ToString &
                            " WHERE "

                        ' The phase condition follows WHERE directly, so it must be a complete
                        ' condition for the appended AND clause to be valid.
                        sql += CondicionFase("")
                        sql += " AND ArtGenMP=" & art.SQL_EntreComillas("'")

                        ' The final-product grid is reloaded only when the UPDATE reports affected
                        ' rows.
                        Dim n As Integer = _StrP.dbE.EjecutarSql(sql, False)
                        If n > 0 Then
                            MsgBox(n & " registros de PRODUCTO actualizados")
                            RellenaPt()
                        End If

                    End If
                    ' Runs whether or not the bulk update was accepted.
                    RellenaMp()
                End If
            Else
                DarMensaje("Seleccione línea de materia prima")
            End If

        Catch ex As Exception
            MostrarError(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' The prompt starts empty here rather than showing a stored value.
    ''' </summary>
    Private Sub BUnidadesPT_Click(sender As Object, e As EventArgs) Handles BUnidadesPT.Click
        Try
            Dim t As DataTable = _StrGridPT.Seleccion
            If t Is Nothing OrElse t.Rows.Count = 0 Then
                DarMensaje("No hay selección")
                Exit Sub
            End If
            Dim campo As String = "Unidades"
            Dim u As String = ""
            If StrInputBox("Unidades:", u, True, False, "", False, False, True, False) Then
                Dim unidades As Integer = u.A_Integer
                Dim n As Integer = 0
                ' Only Actualizar calls returning True are counted, so five selected rows with two
                ' failures report 3.
                For Each r As DataRow In t.Rows
                    Dim codigoM As String = CodigoLinea(r, False, ChMostrarDetalle.Checked)
                    If _MaestroPt.Actualizar(codigoM, {campo}, {unidades}, Nothing, "", False, False, True) Then
                        n += 1
                    End If
                Next

                DarMensaje(n & " registros actualizados")
                RellenaPt()
            End If
        Catch ex As Exception
            MostrarError(ex, "")
        End Try
    End Sub
#End Region

#Region "Enviar declaración datos cierre lotes"

    ''' <summary>
    ''' Nothing happens unless the company is ECM, and the order must already have a code.
    ''' </summary>
    Private Sub BBI_DeclararLoteSGI_ItemClick(sender As Object, e As ItemClickEventArgs) Handles BBI_DeclararLoteSGI.ItemClick
        Try
            If _StrP.Core.Sistema.Empresa.EsECM Then
                If _Codigo = "" Then
                    MsgBox("La orden debe estar grabada para enviar el lote", MsgBoxStyle.OkOnly)
                    Exit Sub
                End If
                Dim yaEstaba As Boolean = False
                ' The call can set yaEstaba, which adds a second message after "Ok".
                If _StrP.OrdenesProd.DeclararLoteStr(_Codigo, yaEstaba) Then
                    DarMensaje("Ok")
                    If yaEstaba Then
                        DarMensaje("Ya estaba")
                    End If
                    ' "G" gives the general short date and long time of the client clock.
                    Me.TFechaDeclaracionLote.Text = Format(Now, "G")
                Else
                    MsgBox("Hubo errores declarando el lote.", MsgBoxStyle.OkOnly)
                End If
            End If
        Catch ex As Exception
            MostrarError(ex, "")
        End Try
    End Sub


#End Region


End Class

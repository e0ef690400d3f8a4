' Event handlers that change stock rows selected in the stock grid. They can assign the rows to an
' order code, assign or release a tube, move overdue planned dates forward, or reload cut
' percentages. Most actions first require the grid to be listed by ID or SSCC (grouping index 0 or
' 1). They then work on `_strGridStock.Seleccion` and call `RellenaStock` when they finish so the
' grid shows the new values. Every handler catches its exceptions and passes them to
' `MostrarError`.
Imports SW
Imports QuataVan._QuataVan
Imports StrMaestroDX.Maestro
Imports DevExpress.XtraEditors
Imports VALRITO.Data
Imports StrExtensiones
Imports StrGeneradorArchivos
Imports StrDX
Imports DevExpress.XtraGrid
Imports VALRITO.Types
Imports DevExpress.XtraGrid.Views.Base
Imports DxFW.Grid
Imports VALRITO.App
Imports DevExpress.XtraBars
Imports System.ComponentModel
Imports VALRITO.Log
Imports QuataVan.Produccion
Imports DevExpress.XtraPrinting
Imports StrDX.DX
Imports QuataVan.MatPrimas

Partial Public Class FrmPlanMateriaPrima
    Inherits DevExpress.XtraEditors.XtraForm

    Private Sub BAsignarPedido_Click(sender As Object, e As EventArgs) Handles BAsignarPedido.Click
        Try
            ' Assignment only works on ungrouped listings, where each selected row maps to a
            ' concrete stock record. Any other grouping stops here.
            Select Case RaAgrupacionStock.SelectedIndex
                Case 0, 1
                Case Else
                    MsgBox("Seleccione listado por ID o por SSCC")
                    Exit Sub
            End Select
            Dim dt = _strGridStock.Seleccion
            If dt Is Nothing Then DarMensaje("No hay seleccion") : Exit Sub
            Dim Msg = ""
            Dim n As Integer = 0
            Dim strCodPedido As String = ""
            ' Typed shortcuts map to fixed labels. For example, "c" or "cong" both become
            ' "CONGELADO", and "NULL" is passed through as that literal label. Matching ignores
            ' case and surrounding spaces.
            If StrInputBox("Introduzca Código de pedido" + vbCrLf + "C: Congelado" + vbCrLf + "V: Venta externa" + vbCrLf + "P: Picadas" + vbCrLf + "NULL: Desasignar", strCodPedido) Then
                strCodPedido = strCodPedido.Trim
                Select Case strCodPedido.ToUpper
                    Case "NULL"
                        AsignarCodPedido(dt, "", "NULL", n)
                    Case "C", "CONG", "CONGELADO"
                        AsignarCodPedido(dt, "", "CONGELADO", n)
                    Case "V", "VENTA", "VENTAS"
                        AsignarCodPedido(dt, "", "VENTA", n)
                    Case "P", "PICADAS"
                        AsignarCodPedido(dt, "", "PICADAS", n)
                    Case "D", "DESHUESE"
                        AsignarCodPedido(dt, "", "DESHUESE", n)
                    Case Else
                        ' A "T:" prefix forces a free-text code without any existence check. For
                        ' example, "T:ABC" assigns "ABC". A bare "T:" has length 2 and falls
                        ' through to the error branch.
                        If strCodPedido.Length > 2 AndAlso strCodPedido.Substring(0, 2) = "T:" Then
                            strCodPedido = strCodPedido.Substring(2)

                            AsignarCodPedido(dt, "", strCodPedido, n)

                        ElseIf strCodPedido.Length = 15 AndAlso _strP.Core.Empresa.Docs.AlbV.Existe(strCodPedido) Then
                            AsignarCodPedido(dt, "", strCodPedido, n)
                        Else
                            MsgBox("No existe el pedido " & strCodPedido)
                            Exit Sub
                        End If
                End Select
                ' `n` is passed to `AsignarCodPedido` and read back here as the count of rows it
                ' reports as assigned.
                DarMensaje(n & " elementos asignados")
                RellenaStock()
            Else
                DarMensaje("Cancelado")
            End If

        Catch ex As Exception
            MostrarError(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Holds a date with the kilograms needed and the kilograms currently available for it.
    ''' </summary>
    Public Structure DatosMNecesidades
        Dim fecha As DateTime
        Dim kg_necesarios As Decimal
        Dim kg_actuales As Decimal
    End Structure
    Private Sub BForzarTubo_Click(sender As Object, e As EventArgs) Handles BForzarTubo.Click
        Try
            Try


                Select Case RaAgrupacionStock.SelectedIndex
                    Case 0, 1
                    Case Else
                        MsgBox("Seleccione listado por ID o por SSCC")
                        Exit Sub
                End Select
                If _strGridStock Is Nothing Then DarMensaje("No hay seleccion") : Exit Sub
                Dim dt = _strGridStock.Seleccion
                If dt Is Nothing Then DarMensaje("No hay seleccion") : Exit Sub
                Dim n As Integer = 0
                ' Release mode is chosen either by the toggle button or by holding Control at
                ' click time. It asks for confirmation before calling `LimpiarTubo`.
                If BTS_LimpiarTubo.Checked OrElse Control.ModifierKeys = Keys.Control Then
                    If XtraMessageBox.Show("Va a liberar como reserva los registros seleccionados de su tubo.  ¿Está seguro?", "Actualización de datos", MessageBoxButtons.YesNo) = DialogResult.Yes Then
                        LimpiarTubo(dt, n)
                        DarMensaje(n & " registros actualizados")
                        RellenaStock()
                    Else
                        DarMensaje("Cancelado")
                    End If
                Else
                    Dim strCodTubo As String
                    Dim strArticulo As String = _strGridStock.FilaActual("CodArticulo").ToString
                    ' The tube is picked from a selection screen, and its code is then resolved to
                    ' a numeric id. Only an id greater than zero proceeds, so closing the picker
                    ' is treated as a cancel.
                    strCodTubo = _strP.Core.Empresa.Produccion.Tubos.WinPantallaSeleccionar(, , False)
                    Dim strCodTuboC As Integer = _strP.Core.Empresa.Produccion.Tubos.DimeId(strCodTubo)
                    If strCodTuboC > 0 Then
                        ' A False result means the rows could not be assigned, and the message
                        ' asks the user to relist the stock by ID.
                        If AsignarTubo(dt, strCodTuboC, n) Then
                            DarMensaje(n & " registros actualizados")
                            RellenaStock()
                        Else
                            MsgBox("Error asignando registros. Liste el stock por ID")
                        End If
                    Else
                        DarMensaje("Cancelado")
                    End If

                End If
            Catch ex As Exception
                MostrarError(ex)
            End Try
        Finally
            ' Runs even after an early Exit Sub. The clear buttons are reset unless Control is
            ' still held, which leaves release mode available for another click.
            If Not Control.ModifierKeys = Keys.Control Then HabilitarBotonesLimpiar(False)
        End Try
    End Sub

    Private Sub BBI_AsignarMarca_ItemClick(sender As Object, e As ItemClickEventArgs) Handles BBI_PorcPt.ItemClick
        Try
            If XtraMessageBox.Show("Va a actualizar las fechas vencidas y el porcentaje de corte teórico de la referencia.  ¿Está seguro?", "Actualización de datos", MessageBoxButtons.YesNo) = DialogResult.Yes Then
                Dim strSql = ""
                Dim n As Integer = 0
                ' Sets the planned date to now for rows that match the current filter and whose
                ' planned date is already in the past. Future dates are left untouched.
                strSql = "UPDATE P SET FechaPrevista=" + _strP.Core.Db.ToSql(Now)
                strSql += " FROM " + _strP.Core.Empresa.TablaElementos + " P"
                strSql += " JOIN ARTICULOS A ON A.COD_ARTICULO=P.COD_ARTICULO"
                strSql += " WHERE " + DimeFiltro()
                strSql += " AND P.FechaPrevista<" + _strP.Core.Db.ToSql(Now)
                Dim n1 = _strP.Db.Execute(strSql)
                'UPDATE A
                strSql = "UPDATE A SET UTIL_CORTE=L.Cantidad_OUT/100
                        FROM ARTICULOS A
                        JOIN MRP_FormulasLin L  ON A.COD_ARTICULO=L.CodArticulo AND L.Formula=A.COD_ARTICULO AND L.TipoLinea='OUT'
                        JOIN MRP_Formulas C ON C.TipoFormula=L.TipoFormula AND C.Formula=L.Formula AND C.Version = L.Version
                        WHERE L.TipoFormula='CORTE\ENVASA' AND C.Estado = 'Vigente'"
                Dim n2 = _strP.Db.Execute(strSql)
                MsgBox(n + n1 & " registros actualizados")
                ' The grid reloads only if one of the updates reported affected rows, which avoids
                ' a needless refresh.
                If n <> 0 Or n1 <> 0 Or n2 <> 0 Then RellenaStock()
            Else
                DarMensaje("CANCELADO")
            End If
        Catch ex As Exception
            MostrarError(ex, "")
        End Try
    End Sub

    Private Sub ChVerReservas_CheckedChanged(sender As Object, e As EventArgs) Handles ChVerReservas.CheckedChanged
        ' Toggling reservation visibility changes what the stock query returns, so the grid is
        ' reloaded.
        RellenaStock()
    End Sub

    Private Sub BSeleccionarGrupoActual_Click(sender As Object, e As EventArgs) Handles BSeleccionarGrupoActual.Click
        ' Selects grid rows according to the "Grupo" criterion.
        Seleccionar("Grupo")
    End Sub


    Private Sub BTS_LimpiarPlu_CheckedChanged(sender As Object, e As ItemClickEventArgs) Handles BTS_LimpiarPlu.CheckedChanged
        ' The button caption follows the toggle so the user can see whether the PLU action will
        ' clear or assign.
        If BTS_LimpiarPlu.Checked Then BAsignarPluMan.Text = "Limpiar PLU Asignada" Else BAsignarPluMan.Text = "Asignar PLU Manual"

    End Sub
End Class

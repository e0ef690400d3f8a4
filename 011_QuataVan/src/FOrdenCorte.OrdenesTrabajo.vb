' Backs the work-order (OT) part of the cutting-order form: changing OT states, deleting and
' editing OTs, taking detail lines out of an OT or moving them to another production order (OP),
' opening production reports, shifting planned start times and assigning resources to lines. Each
' handler reads the focused row or the selection from one of the grid helpers (_strGridOTs,
' _strGridOtDetalle, _strGridTiempos, _strGridLineas) and calls the _StrP services. It reloads the
' grid it touched only when that call reports success. QuitarSeleccionDeOT drives both detail-line
' buttons: it uses SeleccionarOP to choose a destination and SacarDeLaOT to write each row. Most
' handlers catch exceptions and pass them to SW.Util.MostrarError.
Imports StrTrazaCore
Imports StrTrazaCore.__Core.__Empresa.__Produccion
Imports StrMaestroDX
Imports StrDX
Imports StrExtensiones

Partial Public Class FOrdenCorte
    Inherits DevExpress.XtraEditors.XtraForm

#Region "Juntas a FPartesProduccionCorte"
    ''' <summary>
    ''' Reloads only when there are no pending changes or they were saved. If the user answers No,
    ''' or Grabar fails, it returns without calling Rellenar, so a reload never silently drops
    ''' unsaved edits.
    ''' </summary>
    Private Sub BBI_RehacerLista_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BBI_RehacerLista.ItemClick
        Try
            If _hayCambios Then
                If MsgBox("¿Desea grabar los cambios?", MsgBoxStyle.YesNo) = vbYes Then
                    If Not Grabar() Then Return
                Else
                    Return
                End If
            End If

            Rellenar()
        Catch ex As Exception
            SW.Util.MostrarError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' F5 reuses the rebuild handler with Nothing arguments, which is possible because that handler
    ''' never reads sender or e.
    ''' </summary>
    Private Sub FOrdenCorte_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        Try
            Select Case e.KeyCode
                Case Keys.F5
                    BBI_RehacerLista_ItemClick(Nothing, Nothing)
            End Select
        Catch
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' The button's own text holds the expanded state. "+" expands and "-" collapses, and any other
    ''' text is treated as "-", so the next click always lands in a known state.
    ''' </summary>
    Private Sub BOtMas_Click(sender As Object, e As EventArgs) Handles BOtMas.Click
        Try
            Dim mostrarBotones As Boolean
            Select Case BOtMas.Text
                Case "+"
                    BOtMas.Text = "-"
                    mostrarBotones = True
                Case Else
                    BOtMas.Text = "+"
                    mostrarBotones = False
            End Select

            BOtPasarProvisional.Visible = mostrarBotones
            BOtEditar.Visible = mostrarBotones
            BOtBorrar.Visible = mostrarBotones
        Catch ex As Exception
            SW.Util.MostrarError(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Acts on the whole grid selection with no confirmation, unlike the provisional action. The OT
    ''' grid reloads only if CambiarEstado returns True.
    ''' </summary>
    Private Sub BOTDefinitiva_Click(sender As Object, e As EventArgs) Handles BOTDefinitiva.Click
        Try
            Dim tbl As DataTable = _strGridOTs.Seleccion
            If _StrP.OrdenesTrabajo.CambiarEstado(tbl, EstadosOrdenesTrabajo.Definitiva) Then
                Me.RellenarGridOTs()
            End If
        Catch ex As Exception
            SW.Util.MostrarError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Uses the focused row, not the selection, so only one OT is activated per click. A row with
    ''' an empty OrdenTrabajo does nothing and shows no message.
    ''' </summary>
    Private Sub BOtActivar_Click(sender As Object, e As EventArgs) Handles BOtActivar.Click
        Try
            Dim row As DataRow = _strGridOTs.FilaActual
            If row Is Nothing Then
                SW.Util.DarMensaje("No hay registro seleccionado")
            Else
                Dim ordenTrabajo = row("OrdenTrabajo").ToString
                If ordenTrabajo <> "" Then
                    If _StrP.OrdenesTrabajo.CambiarEstado(ordenTrabajo, EstadosOrdenesTrabajo.Activa) Then
                        MsgBox("Se ha activado la OT seleccionada: " & ordenTrabajo)
                        Me.RellenarGridOTs()
                    End If
                End If
            End If
        Catch ex As Exception
            SW.Util.MostrarError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' The selection is taken before the confirmation prompt, and answering No leaves every state
    ''' unchanged.
    ''' </summary>
    Private Sub BOtPasarProvisional_Click(sender As Object, e As EventArgs) Handles BOtPasarProvisional.Click
        Try
            Dim tbl As DataTable = _strGridOTs.Seleccion
            If MsgBox("¿Desea pasar a provisional las OO.TT. seleccionadas?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                If _StrP.OrdenesTrabajo.CambiarEstado(tbl, EstadosOrdenesTrabajo.Provisional) Then
                    Me.RellenarGridOTs()
                End If
            End If
        Catch ex As Exception
            SW.Util.MostrarError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Deletes the OT of the focused row. The confirmation and grid reload happen only when
    ''' BorrarWin reports success.
    ''' </summary>
    Private Sub BOtBorrar_Click(sender As Object, e As EventArgs) Handles BOtBorrar.Click
        Try
            Dim row As DataRow = _strGridOTs.FilaActual
            If row Is Nothing Then
                SW.Util.DarMensaje("No hay registro seleccionado")
            Else
                Dim ordenTrabajo = row("OrdenTrabajo").ToString
                If ordenTrabajo <> "" Then
                    If _StrP.OrdenesTrabajo.BorrarWin(ordenTrabajo, True) Then
                        MsgBox("Se ha borrado la O.T.: " & ordenTrabajo)
                        Me.RellenarGridOTs()
                    End If
                End If
            End If
        Catch ex As Exception
            SW.Util.MostrarError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the edit screen for the focused OT and reloads the OT grid only when that screen
    ''' closes with OK.
    ''' </summary>
    Private Sub BOtEditar_Click(sender As Object, e As EventArgs) Handles BOtEditar.Click
        Try
            Dim row As DataRow = _strGridOTs.FilaActual
            If row Is Nothing Then
                SW.Util.DarMensaje("No hay registro seleccionado")
            Else
                Dim ordenTrabajo = row("OrdenTrabajo").ToString
                If ordenTrabajo <> "" Then
                    If _StrP.OrdenesTrabajo.WinPantallaEditar(ordenTrabajo) = DialogResult.OK Then
                        Me.RellenarGridOTs()
                    End If
                End If
            End If
        Catch ex As Exception
            SW.Util.MostrarError(ex)
        End Try
    End Sub

    Private Sub SimpleButton1_Click(sender As Object, e As EventArgs) Handles SimpleButton1.Click

    End Sub

    Private Sub GridOTs_Click(sender As Object, e As EventArgs) Handles GridOTs.Click

    End Sub

    ''' <summary>
    ''' Every selection change in this view reloads the detail grid, so the detail always matches
    ''' the current selection.
    ''' </summary>
    Private Sub GridView3_SelectionChanged(sender As Object, e As DevExpress.Data.SelectionChangedEventArgs) Handles GridView3.SelectionChanged
        RellenarOtDetalle()
    End Sub

    ''' <summary>
    ''' Without the flag, the selected detail lines lose their OT but stay in the current OP. With
    ''' it, they are moved to an OP the user picks. lCodOld holds that destination OP, or "" when
    ''' the lines only leave the OT. The function returns True only if at least one row was updated
    ''' and none failed.
    ''' </summary>
    Private Function QuitarSeleccionDeOT(Optional y_pasar_a_otra_OP As Boolean = False) As Boolean
        Try
            Dim tblSel As DataTable = _strGridOtDetalle.Seleccion
            If tblSel Is Nothing Then
                MsgBox("No hay selección")
            Else
                Dim msg As String
                Dim lCodOld As String
                If y_pasar_a_otra_OP Then
                    ' SeleccionarOP returns "" when there are no candidate OPs or the user picks
                    ' none, so both cases are handled as a cancel.
                    lCodOld = SeleccionarOP()
                    If lCodOld = _OrdenProd Then
                        MsgBox("Ha seleccionado la O.P. actual")
                        Return False
                    ElseIf lCodOld = "" Then
                        SW.Util.DarMensaje("Cancelado")
                        Return False
                    End If
                    msg = "¿Está seguro de que desea cambiar de de O.P. las líneas seleccionadas?"
                Else
                    lCodOld = ""
                    msg = "¿Está seguro de que desea quitar de la O.T. las líneas seleccionadas?"
                End If

                If MsgBox(msg, MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                    Dim totalOk = 0
                    Dim totalKo = 0

                    'Verificación provisional: si hay alguno con fecha de generación de palets... pregunto
                    Dim hayRegistrosParaAutoGenPaletes = False
                    ' One dated FechaGeneracionPalets is enough to trigger a single warning for
                    ' the whole selection. Continuing leads SacarDeLaOT to reset that date on
                    ' every moved row.
                    For Each row As DataRow In tblSel.Rows
                        If IsDate(row("FechaGeneracionPalets")) Then
                            hayRegistrosParaAutoGenPaletes = True
                            Exit For
                        End If
                    Next

                    If hayRegistrosParaAutoGenPaletes Then
                        Dim msg1 = "Existen en la selección registros para generación automática de palets (Arreglos, burguer, picadas...)"
                        msg1 &= vbCrLf & "Puede continuar, pero se marcarán los elementos traspasados como pendientes de generar."
                        msg1 &= vbCrLf & "Sólo debe continuar si se trata de registros no finalizados de la producción del día anterior."
                        msg1 &= vbCrLf & vbCrLf & "¿Desea continuar?"
                        If MsgBox(msg1, MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                            MsgBox("Proceso cancelado")
                            Return False
                        End If
                    End If

                    ' Rows are handled one at a time. Rows already processed stay changed even if
                    ' a later row stops the loop, and the summary still counts them.
                    For Each row As DataRow In tblSel.Rows
                        Dim estado = row("Estado").ToString
                        Dim codOT As String = row("OrdenTrabajo").ToString

                        'Comprobación previa especial
                        Dim codPedidoVta As String = row("CodPedido").ToString
                        'Esto es para detectar líneas que se estén produciendo y bloqueadas, no se pueden mover...
                        If codOT <> "" Then
                            ' Looks for reception elements from the same OT and sales order that
                            ' are locked by a user whose name starts with ROBOT. Such lines are
                            ' treated as being in production and must not be moved.
                            Dim sqlExiste = "SELECT ID,UsuBloqueo FROM ELEM_RECEPCION"
                            sqlExiste &= " WHERE OtOrigen=" & codOT.SQL_EntreComillas
                            sqlExiste &= " AND UsuBloqueo LIKE 'ROBOT%'"
                            sqlExiste &= " AND COD_PEDIDO_VENTA=" & codPedidoVta.SQL_EntreComillas
                            sqlExiste &= " ORDER BY ID"
                            Dim tbl1 = _StrP.dbE.DataTable(sqlExiste)
                            If tbl1 Is Nothing OrElse tbl1.Rows.Count = 0 Then
                                'OK, ningún bloqueo
                            Else
                                Dim msg1 = codOT & " EN PRODUCCIÓN (BLOQUEADA)"
                                For Each row1 As DataRow In tbl1.Rows
                                    msg1 &= vbCrLf & "ID:" & row1(0).ToString & " - " & row1(1).ToString
                                Next
                                _StrP.Core.Utilidades.W_Ko(msg1)
                                MsgBox("Se cancela el proceso desde este punto")
                                ' Exit For stops the remaining rows, but the summary below is
                                ' still shown and the detail grid is still reloaded.
                                Exit For
                            End If
                        End If

                        ' A line that already has produced units is split, not moved. Dividir_PT
                        ' creates a new line, the original is marked TERMINADO_ROTO, and only the
                        ' new code is taken out of the OT. If Dividir_PT returns "", the row is
                        ' counted neither as success nor as failure.
                        Dim unidadesProducidas As Integer = A_Integer_O(row("UnidadesProd"))
                        If unidadesProducidas <> 0 Then
                            Dim msg1 As String
                            msg1 = "La línea de detalle ya tiene " & unidadesProducidas.ToString & " unidades producidas"
                            msg1 &= vbCrLf & "¿desea dividir el registro?"
                            If MsgBox(msg1, MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                                Dim codLinea As String = CodigoLinea(row)

                                Dim newcod_PT As String = _StrP.OrdenProdPt.Dividir_PT(codLinea)
                                If newcod_PT <> "" Then
                                    Dim rtdo As Boolean = _StrP.OrdenProdPt.Actualizar(codLinea, New String() {"Estado"}, New Object() {__OrdenProdPt.Estados.TERMINADO_ROTO.ToString})
                                    If SacarDeLaOT(newcod_PT, lCodOld) Then
                                        totalOk += 1
                                    Else
                                        totalKo += 1
                                    End If
                                End If
                            Else
                                MsgBox("No puedo quitar de la OT una línea empezada")
                                totalKo += 1
                            End If
                        Else
                            Dim codLinea As String = CodigoLinea(row)
                            If SacarDeLaOT(codLinea, lCodOld) Then
                                totalOk += 1
                            Else
                                totalKo += 1
                            End If
                        End If
                    Next

                    ' Example: three rows selected, two moved and one failed. The message reads "2
                    ' registros actualizados" and "1 fallos", and the function returns False.
                    Dim msgExito = totalOk.ToString & " registros actualizados"
                    If totalKo > 0 Then msgExito &= vbCrLf & totalKo.ToString & " fallos"
                    MsgBox(msgExito)
                    RellenarOtDetalle()
                    If totalKo = 0 And totalOk > 0 Then Return True
                End If
            End If
            Return False
        Catch ex As Exception
            SW.Util.MostrarError(ex)
            Return False
        End Try
    End Function
    Private Sub BDetalleOtQuitar_Click(sender As Object, e As EventArgs) Handles BDetalleOtQuitar.Click
        QuitarSeleccionDeOT()
    End Sub

    ''' <summary>
    ''' Returns False for an empty code or when Actualizar fails. The destination OP decides whether
    ''' the line only leaves its OT or is moved to another OP.
    ''' </summary>
    Private Function SacarDeLaOT(codigo As String, opDestino As String) As Boolean
        If codigo <> "" Then
            Dim campos As String()
            Dim valores As Object()

            If opDestino = "" Then
                ' Leaving the OT clears OrdenTrabajo, sets Linea_OT to 0 and sets
                ' FechaGeneracionPalets to "NULL". This is what marks the line as pending pallet
                ' generation again, while OrdenProd and Linea are left as they were.
                campos = {"OrdenTrabajo", "Linea_OT", "FechaGeneracionPalets"}
                valores = {"", 0, "NULL"}
            Else
                'Coger una línea suelta para la OP de destino
                Dim resto As String = codigo
                ' The comma-separated code is read in order as sales order, template line, phase
                ' and lot, and whatever remains is taken as the breakdown. The lot field goes
                ' through CInt, so a non-numeric value throws.
                Dim codPedidoVta0 = SL.Datos.VCad(resto, ",")
                Dim codLinea0 = SL.Datos.VCad(resto, ",")
                Dim codFase0 = SL.Datos.VCad(resto, ",")
                Dim tblLote0 As Integer = CInt(SL.Datos.VCad(resto, ","))

                Dim desglose As Integer = resto.A_Integer
                ' A breakdown of 0 in the code is replaced by 2 before it is written to Detalle.
                If desglose = 0 Then desglose = 2

                'Bluf, no miro la linea... la vuelvo a calcular
                Dim sqlLinea = "SELECT TOP 1 LINEA FROM P_OrdenProdPT"
                ' The destination line number is the highest LINEA already used in the target OP
                ' for the same template and phase, plus one. For example, a highest value of 4
                ' gives 5, and no match gives 1.
                sqlLinea &= " WHERE ORDENPROD=" & _StrP.dbE.SQL.PonComillas(opDestino)
                sqlLinea &= " AND PLANTILLA=" & _StrP.dbE.SQL.PonComillas(codLinea0)
                sqlLinea &= " AND FASE=" & _StrP.dbE.SQL.PonComillas(codFase0)
                sqlLinea &= " ORDER BY LINEA DESC"
                Dim lin_dest As String = _StrP.dbE.DimeValorCampo(sqlLinea)
                Dim lineaOP As Integer
                If lin_dest = "" Then
                    lineaOP = 1
                Else
                    lineaOP = CInt(lin_dest) + 1
                End If

                ' Moving rewrites OrdenProd and Linea, clears the OT link and resets the pallet
                ' generation date, just as a plain removal does.
                campos = {"OrdenProd", "Linea", "OrdenTrabajo", "Linea_OT", "Detalle", "FechaGeneracionPalets"}
                valores = {opDestino, lineaOP, "", 0, desglose, "NULL"}
            End If

            If _StrP.OrdenProdPt.Actualizar(codigo, campos, valores) Then
                Return True
            End If
        End If

        Return False
    End Function

    ''' <summary>
    ''' Lists the OPs whose Fecha is not earlier than the current date and time, so future OPs are
    ''' offered as well. Returns the first column (OrdenProd) of the chosen row, or "" if the list
    ''' is empty or nothing is chosen.
    ''' </summary>
    Private Function SeleccionarOP() As String
        Dim sql As String
        sql = "SELECT DISTINCT OP.OrdenProd,OP.Nombre"
        sql &= " FROM P_OrdenProd OP"
        sql &= " WHERE OP.Fecha>=" & _StrP.dbE.SQL.A_Fecha(Now)
        sql &= " ORDER BY OP.OrdenProd"
        Dim tbl As DataTable = _StrP.dbE.DataTable(sql)

        If tbl Is Nothing OrElse tbl.Rows.Count = 0 Then Return ""

        Dim row As DataRow = Nothing
        ' row is filled by the selection grid when the user picks a record and stays Nothing
        ' otherwise.
        XtraGridManager.MostrarGrid_Seleccion("Seleccione la orden de producción del día " & Format(Now, "d"), tbl, "", False, "SelOpActiva", "Defecto", False, row)
        If row Is Nothing Then
            Return ""
        Else
            Return row(0).ToString
        End If
    End Function

    Private Sub BDetalleOTcambiarOP_Click(sender As Object, e As EventArgs) Handles BDetalleOTcambiarOP.Click
        QuitarSeleccionDeOT(True)
    End Sub

    ''' <summary>
    ''' Opens the production report for the current OP on the line chosen in SL_LineaProd. The next
    ''' handler does the same with SL_LineaProdOT.
    ''' </summary>
    Private Sub BVerParte_Click(sender As Object, e As EventArgs) Handles BVerParte.Click
        Try
            Dim codLinProd As String = A_Texto_O(SL_LineaProd.EditValue)
            If codLinProd = "" Then
                SW.Util.DarMensaje("Seleccione antes la línea de producción")
                Return
            End If

            Dim frm As New FParteProduccion(_StrP, _OrdenProd, codLinProd)
            frm.ShowDialog()
        Catch ex As Exception
            SW.Util.MostrarError(ex)
        Finally
            ' The cursor is reset whether the dialog opened, was rejected by validation or failed.
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub BOtParte_Click(sender As Object, e As EventArgs) Handles BOtParte.Click
        Try
            Dim codLinProd As String = A_Texto_O(SL_LineaProdOT.EditValue)
            If codLinProd = "" Then
                SW.Util.DarMensaje("Seleccione antes la línea de producción")
                Return
            End If

            Dim frm As New FParteProduccion(_StrP, _OrdenProd, codLinProd)
            frm.ShowDialog()
        Catch ex As Exception
            SW.Util.MostrarError(ex)
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Shifts the planned start of the focused timing row and of every later row on the same OP and
    ''' production line. Rows count as later when their Orden is greater than or equal to that row's
    ''' Orden, so a row with Orden 7 moves rows 7, 8 and onwards.
    ''' </summary>
    Private Sub BMoverHora_Click(sender As Object, e As EventArgs) Handles BMoverHora.Click
        Try
            Dim codLinProd As String = A_Texto_O(SL_LineaProd.EditValue)

            If codLinProd = "" Then
                SW.Util.DarMensaje("Seleccione antes la línea de producción")
                Return
            End If

            Dim row As DataRow = _strGridTiempos.FilaActual
            If row Is Nothing Then
                MsgBox("No hay registro seleccionado")
                Return
            End If
            Dim s = row("HoraPrevista").ToString

            ' The changeover minutes come from the text box. Text that is not a number is read
            ' through A_Integer before being passed on to CalcularHorasPrevistas.
            Dim minCambio As Integer = TMinutosCambioRef.Text.A_Integer

            ' s starts as the row's HoraPrevista and holds the typed value once the prompt is
            ' accepted. Cancelling leaves every time unchanged.
            If Not SW.Util.StrInputBox("Indique la nueva hora de comienzo del registro" & vbCrLf & "SE DESPLAZARÁN TODAS LAS QUE HAY A CONTINUACION", s, False) Then
                Return
            End If


            ' The typed value is checked by prefixing today's short date. A value such as "25:10"
            ' fails the check and cancels with a message.
            If IsDate(Format(Now, "d") & " " & s) Then
                Dim strFiltro = "OPT.OrdenProd=" & _StrP.dbE.SQL.PonComillas(_OrdenProd)
                strFiltro &= "AND OPT.LineaProduccion=" & _StrP.dbE.SQL.PonComillas(codLinProd)
                strFiltro &= " AND Orden>=" & row("Orden").ToString

                If _StrP.OrdenesProd.CalcularHorasPrevistas(strFiltro, s, minCambio) Then
                    SW.Util.DarMensaje("OK")
                Else
                    SW.Util.DarMensaje("Hubo errores")
                End If
                ' The timing grid is reloaded after every recalculation, whether it succeeded or
                ' not, so partial changes are visible.
                RellenarTiempos()
            Else
                MsgBox("Valor incorrecto:" & s & vbCrLf & "Proceso cancelado")
            End If
        Catch ex As Exception
            SW.Util.MostrarError(ex)
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Opens the assignment form in resource mode for the selected lines. The lines grid is
    ''' reloaded only when that form closes with OK.
    ''' </summary>
    Private Sub BDetalleAsignarRecursos_Click(sender As Object, e As EventArgs) Handles BDetalleAsignarRecursos.Click
        Try
            Dim tblSel As DataTable = _strGridLineas.Seleccion
            If tblSel Is Nothing OrElse tblSel.Rows.Count = 0 Then
                MsgBox("Seleccione antes las referencias")
                Return
            End If

            Dim frm As New FAsignarAOrdenPT(FAsignarAOrdenPT.tiposAsignaciones.recurso, _StrP, tblSel)
            If frm.ShowDialog = DialogResult.OK Then
                RellenarLineas()
            End If
        Catch ex As Exception
            SW.Util.MostrarError(ex)
        End Try
    End Sub
End Class

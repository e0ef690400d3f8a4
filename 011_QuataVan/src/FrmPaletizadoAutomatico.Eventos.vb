' Event handlers for the automatic palletizing form. Most filter controls (CoOT, the status and
' view checkboxes, the selected value in LOP) end by calling RellenarPalets, so the pallet grid is
' rebuilt after each change. Selection changes in GridView2 enable the pallet buttons according to
' the state returned by _StrP.PaletsAut, and closing the form saves two checkbox values. Every
' handler except CoOT_SelectedIndexChanged uses _StrP without checking it, so it must be set
' before the user interacts with the form.
Imports StrTrazaCore

Partial Public Class FrmPaletizadoAutomatico
    Inherits DevExpress.XtraEditors.XtraForm

    Private Sub CoOT_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CoOT.SelectedIndexChanged
        Try
            Dim ot = CoOT.Text

            ' Empty text or a missing _StrP clears the article label and hides the per-CoOT
            ' options. Otherwise CodArticulo is read using the text as a single-element key.
            ' RellenarPalets runs in both branches.
            If ot = "" OrElse _StrP Is Nothing Then
                LCodArticulo.Text = ""
                ChSoloOtActual.Visible = False
                BFinalizarOt.Visible = False
            Else
                LCodArticulo.Text = _StrP.OrdenesTrabajo.ValorCampo_s({ot}, "CodArticulo", False)
                ChSoloOtActual.Visible = True
                BFinalizarOt.Visible = True
            End If

            RellenarPalets()
        Catch ex As Exception
            SW.Util.MostrarError(ex, "")
        End Try
    End Sub

    Private Sub FrmPaletizadoAutomatico_MarginChanged(sender As Object, e As EventArgs) Handles Me.MarginChanged

    End Sub

    Private Sub LOP_Click(sender As Object, e As EventArgs) Handles LOP.Click
        SeleccionarOP()
    End Sub

    ''' <summary>
    ''' Returns True only when a value was stored in _OP. With zero rows it reports and returns
    ''' False. With exactly one row it takes that row without prompting. With more rows the user
    ''' picks one from a selection grid.
    ''' </summary>
    Private Function SeleccionarOP() As Boolean
        Try
            Dim sql = "SELECT DISTINCT PT.OrdenProd,OP.Nombre,OP.Fecha"
            sql &= " FROM " & _StrP.OrdenProdPt.Tabla & " PT"
            sql &= " JOIN P_OrdenProd OP ON OP.OrdenProd=PT.OrdenProd"
            ' Only rows whose P_OrdenProd.Fecha equals the current date converted by ToSql are
            ' listed.
            sql &= " WHERE OP.Fecha=" & _StrP.Db.ToSql(Now, False)
            ' Appends a filter on PT.LineaProduccion built from _lineasProduccion, passing ';' as
            ' the separator character and " AND " as the joining prefix.
            sql &= _StrP.Db.GetSqlFilter("PT", "LineaProduccion", _lineasProduccion, VALRITO.Types.Type_.BasicDataTypes.String, False, ";"c, " AND ")
            sql &= " ORDER BY PT.OrdenProd"

            Dim dt = _StrP.Db.GetDataTable(sql, "Table", VALRITO.Data.DataTableMethods.Fill, CommandBehavior.CloseConnection)

            If dt Is Nothing OrElse dt.Rows.Count = 0 Then
                SW.Util.DarMensaje("No hay OP")
                Return False
            ElseIf dt.Rows.Count = 1 Then
                SW.Util.DarMensaje("Solo hay una O.P.")
                _OP = dt.Rows(0)(0).ToString()
                RellenarPalets()
                Return True
            End If

            Dim dr As DataRow = Nothing

            StrDX.XtraGridManager.MostrarGrid_Seleccion("Seleccione la orden de producción del día " & Format(Now, "d"), dt, "", False, "SelOpPt", "Defecto", False, dr)

            ' A dr that is still Nothing after the grid is treated as cancelled, and _OP keeps its
            ' previous value.
            If dr Is Nothing Then
                Return False
            End If

            _OP = dr(0).ToString()
            RellenarPalets()

            Return True
        Catch ex As Exception
            SW.Util.MostrarError(ex, "")

            Return False
        Finally
            ' Finally runs on every path, including errors, so LOP always shows the current _OP,
            ' whether it changed or not.
            LOP.Text = _OP
        End Try
    End Function

    Private Sub LFecha_Click(sender As Object, e As EventArgs) Handles LFecha.Click

    End Sub

    Private Sub LFecha_DoubleClick(sender As Object, e As EventArgs) Handles LFecha.DoubleClick
        Try
            ' Unlocks the date field; no handler here locks it again.
            TFecha.Properties.ReadOnly = False
        Catch ex As Exception

        End Try
    End Sub

    Private Sub TFecha_EditValueChanged(sender As Object, e As EventArgs) Handles TFecha.EditValueChanged

    End Sub

    Private Sub TFecha_Leave(sender As Object, e As EventArgs) Handles TFecha.Leave
        Try
            ' Non-date text keeps focus in the field and selects it, so the user can retype it.
            If Not IsDate(TFecha.Text) Then
                MsgBox("Fecha incorrecta")
                TFecha.Focus()
                TFecha.SelectAll()
            End If
        Catch ex As Exception

        End Try
    End Sub


    Private Sub ChAgrupado_CheckedChanged(sender As Object, e As EventArgs) Handles ChAgrupado.CheckedChanged
        Try
            ' porPalet is True when ChAgrupado is unchecked. In that case the per-pallet buttons
            ' are shown and ChVerPlataforma is hidden, and the reverse applies in grouped view.
            Dim porPalet = ChAgrupado.Checked = False

            ChVerPlataforma.Visible = Not porPalet
            RellenarPalets()

            BClonarPalet.Visible = porPalet
            BEditarPalet.Visible = porPalet
            BCambiarLinea.Visible = porPalet
            BBorrarPalet.Visible = porPalet
            BMarcarPalet.Visible = porPalet
        Catch ex As Exception

        End Try

    End Sub

    Private Sub ChVerPlataforma_CheckedChanged(sender As Object, e As EventArgs) Handles ChVerPlataforma.CheckedChanged
        RellenarPalets()

    End Sub

    Private Sub FrmPaletizadoAutomatico_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Try
            ' Each grid list is emptied only if it was created, and the empty Catch means errors
            ' here never stop the form from closing.
            If _StrGridPalets IsNot Nothing Then
                _StrGridPalets.VaciarLista()
            End If

            If _StrGridOOTT IsNot Nothing Then
                _StrGridOOTT.VaciarLista()
            End If

            ' The three arrays are index-aligned: each control is paired with the property name
            ' and the value at the same position.
            Dim controles As Control() = New Control() {ChAgrupado, ChVerPlataforma}
            Dim propiedades As String() = {"Checked", "Checked"}
            Dim valores As Object() = New Object() {ChAgrupado.Checked, ChVerPlataforma.Checked}

            SW.Form.Posicion.Guardar(Me, "", True, controles, propiedades, valores)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' One handler serves all three status checkboxes.
    ''' </summary>
    Private Sub ChPendientes_CheckedChanged(sender As Object, e As EventArgs) Handles ChPendientes.CheckedChanged, ChIniciados.CheckedChanged, ChFinalizados.CheckedChanged
        RellenarPalets()
    End Sub

    Private Sub GridPalets_Click(sender As Object, e As EventArgs) Handles GridPalets.Click

    End Sub

    Private Sub GridView2_SelectionChanged(sender As Object, e As DevExpress.Data.SelectionChangedEventArgs) Handles GridView2.SelectionChanged
        Try
            ' In grouped view the buttons keep their current state.
            If ChAgrupado.Checked Then
                Return
            End If

            Dim idPalet = PaletActual(False)
            ' A PaletActual result of 0 means no pallet, which disables all four buttons.
            Dim select_ = If(idPalet <> 0, True, False)

            'PONEMOS LOS BOTONES DISPONIBLES O NO
            BClonarPalet.Enabled = select_
            BEditarPalet.Enabled = select_
            BBorrarPalet.Enabled = select_
            BMarcarPalet.Enabled = select_

            If select_ Then
                Dim estado = _StrP.PaletsAut.DimeEstadoPalet(idPalet)

                ' Pendiente and Provisional each set a matching label and enable the button. Any
                ' other state shows "Marcar finalizado", which is enabled only for Finalizado, so
                ' an unlisted state leaves it disabled.
                Select Case estado
                    Case __Core.__Empresa.__Produccion.__PaletsAut.EstadosPalet.Pendiente
                        BMarcarPalet.Text = "Marcar pendiente"
                        BMarcarPalet.Enabled = True

                    Case __Core.__Empresa.__Produccion.__PaletsAut.EstadosPalet.Provisional
                        BMarcarPalet.Text = "Marcar provisional"
                        BMarcarPalet.Enabled = True

                    Case Else
                        BMarcarPalet.Text = "Marcar finalizado"
                        BMarcarPalet.Enabled = estado = __Core.__Empresa.__Produccion.__PaletsAut.EstadosPalet.Finalizado
                End Select
            End If
        Catch ex As Exception

        End Try
    End Sub


    Private Sub BLeerPalets_Click(sender As Object, e As EventArgs) Handles BLeerPalets.Click
        Try
            Dim errores = ""

            ' errores is passed into the import, and the message box shows its contents afterwards
            ' even when it is empty.
            _StrP.Core.SGI.ImportarPaletsAutomaticos(errores, 10)

            MsgBox(errores)
        Catch ex As Exception
            SW.Util.MostrarError(ex, "")
        End Try
    End Sub

    Private Sub BCambiarLinea_Click(sender As Object, e As EventArgs) Handles BCambiarLinea.Click
        Try
            ' When PaletsSeleccionados returns Nothing, nothing is changed or refreshed.
            Dim dt = PaletsSeleccionados(True)

            If dt IsNot Nothing Then
                ' The result of the line change is ignored; the grid is refreshed either way.
                If _StrP.PaletsAut.CambiarLineaProduccion(dt, "") Then
                End If

                RellenarPalets()
            End If
        Catch ex As Exception
            SW.Util.MostrarError(ex, "")
        End Try
    End Sub

    Private Sub LModo_DoubleClick(sender As Object, e As EventArgs) Handles LModo.DoubleClick
        Try
            ' Each double-click flips whether the generation-mode combo can be edited.
            CoModoGeneracionPalets.Enabled = Not CoModoGeneracionPalets.Enabled
        Catch ex As Exception

        End Try
    End Sub
    Private Sub BFinalizarOt_Click(sender As Object, e As EventArgs) Handles BFinalizarOt.Click
        Try
            Dim ot = CoOT.Text

            ' Existence is checked with the CoOT text as a single-element key, and the state
            ' changes to Finalizada only after a Yes answer.
            If _StrP.Core.Empresa.Produccion.OP.Ot.Existe({ot}) Then
                If MsgBox(String.Format("¿Está seguro de finalizar la {0}?", ot), MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                    _StrP.Core.Empresa.Produccion.OP.Ot.CambiarEstado(ot, __Core.__Empresa.__Produccion.EstadosOrdenesTrabajo.Finalizada, False, True)
                Else
                    SW.Util.DarMensaje("CANCELADO")
                End If
            Else
                SW.Util.DarMensaje(String.Format("OT {0} no encontrada", ot))
            End If

        Catch ex As Exception
            SW.Util.MostrarError(ex, "")
        End Try
    End Sub
End Class

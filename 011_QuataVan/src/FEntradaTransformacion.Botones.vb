' Button, key and label handlers of the transformation entry form, plus the checks that feed a Nat
' lot from one mix element and one spice element. Most actions read the current row of the log or
' waste grid, or the labels filled by an ID scan. They then call the production element layer and
' refresh a grid through RellenaLog, RellenaMermas or RellenaLotes. Destructive actions first ask
' the operator to type a code built from the current clock seconds. The lot setters and the lot
' editor opened by double-click share _idLoteDestino, and the mix and spice checks read
' _formulaStructure, which the formula check sets, so the formula check must run first.
Imports System.Windows.Forms
Imports StrDX
Imports DevExpress.Utils.VisualEffects
Imports StrTrazaCore
Imports StrMaestroDX
Imports AppPLCsToSTR
Imports StrTrazaCore.Core
Imports StrExtensiones
Imports StrDX.XtraGrid
Imports StrTrazaCore.__Core.__Empresa
Imports VALRITO
Imports VALRITO.Data
Imports SW
Imports SW.Util
Imports StrTrazaApi
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.Data.ODataLinq.Helpers
Imports StrTrazaApi_FW
Imports StrTrazaCore.__Core
Imports DevExpress.CodeParser
Imports StrTrazaCore.__Core.__Empresa.__Produccion
Imports DevExpress.Office.History

Partial Public Class FEntradaTransformacion
    Inherits DevExpress.XtraEditors.XtraForm

    ''' <summary>
    ''' Recomputes the consumed and remaining kilograms each time the work order label changes.
    ''' Consumed is the net weight (gross minus tare) of elements already assigned to this order.
    ''' The target is the order's planned weight divided by a yield taken from the newest
    ''' CORTE\ENVASA formula version of the order's article.
    ''' </summary>
    Private Sub LOT_TextChanged(sender As Object, e As EventArgs) Handles LOT.TextChanged
        Try
            Dim ot As String = LOT.Text
            ' Removes the fixed "OT-XXXXXX" text and surrounding spaces. If nothing is left, no
            ' order is treated as selected and only the consumed label is reset; the remaining
            ' label keeps its previous text.
            ot = ot.Replace("OT-XXXXXX", "").Trim
            If ot = "" Then
                LkgConsumidos.Text = "--- / ----"
            Else
                'Kg consumidos de la OT (Config O Registro).
                Dim sql As String = "SELECT SUM(PESO_BRUTO-TARA) FROM ELEM_RECEPCION WHERE OtDestino=" & _StrP.Core.Db.ToSql(ot)
                Dim nKgConsumidos As Double = _StrP.Core.Db.GetQueryValue_s(sql).A_Double
                'Kg totales de la OT.
                sql = "SELECT CodArticulo FROM P_OrdenProdPT WHERE ORDENTRABAJO=" & _StrP.Core.Db.ToSql(ot)
                ' The article code of the order selects which formula gives the yield; the planned
                ' weight is summed over all order rows.
                Dim codArt As String = _StrP.Core.Db.GetQueryValue_s(sql)
                Dim sKgPrevistosOt As String = "SELECT SUM(Peso_kg) FROM P_OrdenProdPT WHERE ORDENTRABAJO=" & _StrP.Core.Db.ToSql(ot)
                Dim nKgPrevistosOt As Double = _StrP.Core.Db.GetQueryValue_s(sKgPrevistosOt).A_Double
                Dim SQLFormulas As String = "SELECT Version, Cantidad FROM MRP_Formulas WHERE TipoFormula='CORTE\ENVASA' AND Formula=" & _StrP.Core.Db.ToSql(codArt) & " ORDER BY Version DESC"
                ' Versions are sorted in descending order, so the row read here belongs to the
                ' highest version. With no formula row the yield stays 0 and falls back to the
                ' default below.
                Dim RowFor As DataRow = _StrP.Core.Db.GetDataRow(SQLFormulas)
                Dim nRendimientoFacil As Double = 0
                If RowFor IsNot Nothing Then
                    Dim idVersion As Integer = _StrP.Core.Db.GetValue_int(RowFor(0))
                    Dim cantFormula As Double = _StrP.Core.Db.GetValue_double(RowFor(1))
                    Dim SQLFormulasLin As String
                    If cantFormula > 0 Then
                        Dim kgFormula As Double
                        'Buscamos cuanto sale por cantFormula.
                        SQLFormulasLin = "SELECT TOP 1 Cantidad_OUT FROM MRP_FormulasLin WHERE TipoFormula='CORTE\ENVASA' AND Formula=" & _StrP.Core.Db.ToSql(codArt) & " AND Version=" & idVersion.ToString & " ORDER BY Cantidad_OUT DESC"
                        kgFormula = _StrP.Core.Db.GetQueryValue_s(SQLFormulasLin).A_Double
                        If kgFormula <> 0 Then
                            nRendimientoFacil = kgFormula / cantFormula
                        End If
                    End If
                End If
                ' This is reached when there is no formula, the formula quantity is zero or
                ' negative, or the output is zero. Every such case uses a yield of 0.9.
                If nRendimientoFacil = 0 Then
                    nRendimientoFacil = 0.9 'Valor por defecto.
                End If
                'Kg necesarios según rendimiento formulas.
                nKgPrevistosOt = nKgPrevistosOt / nRendimientoFacil
                LkgConsumidos.Text = Format(nKgConsumidos, "0.0") & " kg / " & Format(nKgPrevistosOt, "0.0") & " kg"
                ' Goes negative when more has been consumed than the target.
                LkgFaltan.Text = Format(nKgPrevistosOt - nKgConsumidos, "0.0") & " kg"
            End If
        Catch ex As Exception
            ' On any failure both labels are cleared so no partial figures remain, then the error
            ' is shown.
            LkgConsumidos.Text = "--- / ----"
            LkgFaltan.Text = ""
            MostrarError(ex)
        End Try
    End Sub

    Private Sub TBuscarSSCC_EditValueChanged(sender As Object, e As EventArgs) Handles TBuscarSSCC.EditValueChanged

    End Sub

    Private Sub TBuscarSSCC_KeyDown(sender As Object, e As KeyEventArgs) Handles TBuscarSSCC.KeyDown
        Try
            ' Enter reloads the log grid. The same search box also restricts the box lookup in
            ' BDevolverCajas to one pallet.
            If e.KeyCode = Keys.Enter Then
                RellenaLog()
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub BRehacerLogMermas_Click(sender As Object, e As EventArgs) Handles BRehacerLogMermas.Click
        RellenaMermas()
    End Sub

    ''' <summary>
    ''' Deletes the waste element selected in the waste grid, whose first column is its ID, after a
    ''' Yes/No prompt and a typed code.
    ''' </summary>
    Private Sub BBorrarRegistroMerma_Click(sender As Object, e As EventArgs) Handles BBorrarRegistroMerma.Click
        Try
            Dim row As DataRow = _strGridMermas.FilaActual
            If row IsNot Nothing Then
                If MsgBox("¿Está seguro de que desea borrar el registro de merma seleccionado?" & vbCrLf &
                          "Deberá destruir su etiqueta una vez borrado", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                    ' The code is a fixed prefix followed by the two-digit current second. It is
                    ' captured once, so every retry compares against the same value.
                    Dim confirmToken As String = "1032" & Format(Now(), "ss")
                    Dim sConfirm As String = ""
                    ' A wrong entry shows the prompt again, a cancelled prompt ends the loop, and
                    ' only an exact text match deletes.
                    Do
                        If StrInputBox("ESCRIBA LA CLAVE: " & confirmToken & " para borrar el registro", sConfirm) Then
                            If sConfirm = confirmToken Then
                                Dim id As String = row(0).ToString
                                _StrP.Core.Empresa.Produccion.Elem(id).BorrarElemento(id, False, "", False, False, False, True, "")
                                _StrP.Core.Utilidades.W_Ok("REGISTRO BORRADO. DESTRUYA LA ETIQUETA")
                                ' The waste grid is refreshed only after the delete call returns.
                                ' An exception skips the refresh and goes to MostrarError.
                                RellenaMermas()
                                Exit Do
                            End If
                        Else
                            DarMensaje("Cancelado")
                            Exit Do
                        End If
                    Loop
                End If
            End If
        Catch ex As Exception
            MostrarError(ex)
        End Try
    End Sub

    Private Sub FEntradaTransformacion_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Try
            ' Empties both grid lists before closing; each is checked for Nothing because the form
            ' may close before a grid was created.
            If _strGridLog IsNot Nothing Then
                _strGridLog.VaciarLista()
            End If
            If _strGridMermas IsNot Nothing Then
                _strGridMermas.VaciarLista()
            End If
            ' Saves the window position together with the splitter position of
            ' SplitContainerDatosIdNat, so that layout can be restored.
            SW.Form.Posicion.Guardar(Me, "", True,
                             New Control() {SplitContainerDatosIdNat}, New String() {"SplitterPosition"}, New Object() {SplitContainerDatosIdNat.SplitterPosition})
        Catch ex As Exception
            MostrarError(ex)
        End Try
    End Sub

    Private Sub LCodPersonal_Click(sender As Object, e As EventArgs) Handles LCodPersonal.Click
        SeleccionarMando()
    End Sub

    'Devuelve False si se cancela o error.
    Private Function SeleccionarMando() As Boolean
        ' Returns True only when the dialog is confirmed with a row selected; a closed dialog, no
        ' row or an exception all return False.
        Try
            ' Offers only personnel flagged CH_DESHUESADOR with no annulment date. The first
            ' column, the personnel code, is what is written to LCodPersonal.
            Dim sql As String = "SELECT COD_Personal Mando,Nombre FROM Personal WHERE CH_DESHUESADOR=1 AND FechaAnulacion IS NULL ORDER BY Nombre"
            Dim f As New FGridLista(FGridLista.Accion.SeleccionarFila, _StrP.Db, sql, "SelMando", "dEF", "Seleccione mando")
            If f.ShowDialog = Windows.Forms.DialogResult.OK Then
                Dim row As DataRow = f.z_DR_Actual
                If row IsNot Nothing Then
                    LCodPersonal.Text = row(0).ToString
                    Return True
                End If
            End If
            Return False
        Catch ex As Exception
            MostrarError(ex)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Undoes the transformation entry of the element selected in the log grid. It then reprints
    ''' that element's label and reloads the log.
    ''' </summary>
    Private Sub BDeasignarTodo_Click(sender As Object, e As EventArgs) Handles BDeasignarTodo.Click
        Try
            Dim row As DataRow = _strGridLog.FilaActual
            If row Is Nothing Then
                DarMensaje("Seleccione ID")
                Exit Sub
            End If
            Dim id As String = row(0).ToString
            Dim sscc As String = row("SSCC").ToString
            ' The code is the two-digit current second. The prompt shows it through A_Integer, and
            ' both sides are compared through A_Integer, not as text.
            Dim cToken As String = Format(Now(), "ss")
            Dim sConfirm As String = ""
            Dim msg As String = "Introduzca el nº " & cToken.A_Integer.ToString & " para deshacer la entrada a transformación del ID: " & id & vbCrLf &
                "SSCC:" & sscc & vbCrLf &
                "Artículo:" & row("CodArticulo").ToString & " - " & row("Nombre").ToString
            If StrInputBox(msg, sConfirm) Then
                If cToken.A_Integer = sConfirm.A_Integer Then
                    If _StrP.Core.Empresa.Produccion.Elem(id).DesasignarEntradaTransformacion(id, "Desasignar de ELVONEX:" & id) Then
                        msg = "Desasignado " & sscc
                        'Sacamos etiqueta en la actual impresora por defecto.
                        Dim sImpresora As String = _StrP.Core.Utilidades.Etiquetado.EtiquetaPorDefecto(StrTrazaCore.__Core.__Utilidades.__Etiquetado.TiposEtiqueta.Elemento)
                        ' A label is printed only when a default printer is set up for element
                        ' labels. "Etiqueta OK" is added to the message only when printing reports
                        ' success.
                        If sImpresora <> "" Then
                            If _StrP.Core.Empresa.ProduccionElementos.SacarEtiqueta(StrTrazaCore.__Core.__Utilidades.__Etiquetado.TiposEtiqueta.Elemento, id, sImpresora, "") Then
                                msg &= vbCrLf & "Etiqueta OK"
                            End If
                        End If
                        _StrP.Core.Utilidades.W_Ok(msg)
                        'Se ha desasignado. Refrescamos.
                        RellenaLog()
                    End If
                End If
            End If
        Catch ex As Exception
            MostrarError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Moves scanned boxes back out of transformation onto one new pallet. Each accepted box is
    ''' unassigned, given the new SSCC and stamped "DEV:" with the time. An empty scan ends the
    ''' session and, if any box was accepted, prints the pallet label.
    ''' </summary>
    Private Sub BDevolverCajas_Click(sender As Object, e As EventArgs) Handles BDevolverCajas.Click
        Try
            Dim articuloPalet As String = ""
            Dim lotePalet As String = ""
            Dim nCajas As Integer = 0
            ' One SSCC is requested before the loop, and every box accepted in this session is
            ' written to it.
            Dim nuevoSSCC As String = _StrP.Core.Empresa.ProduccionAgrupaciones.DimeNuevoSSCC(False)
            Do
                ' Solicitar al usuario que pase la caja o certificado
                Dim codigoBarrasMix As String = InputBox("Escanee el CODIGO DE BARRAS DE LA CAJA E2 BLANCA:" & vbCrLf & "Nº cajas acumuladas:" & nCajas.ToString & vbCrLf & "Nuevo SSCC:" & nuevoSSCC, "", "")
                ' An empty scan with no boxes exits without printing. With boxes, the operator
                ' chooses between printing and going on scanning.
                If codigoBarrasMix = "" Then
                    If nCajas > 0 Then
                        If MsgBox("Ha escaneado " & nCajas & " cajas." &
                                  " Pulse SI para sacar la etiqueta del palet que vuelve a cámara." &
                                  " Pulse NO para seguir escaneando cajas en el mismo palet", MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                            ' Answering No goes back to the scan prompt while keeping the count,
                            ' article and lot of the pallet.
                            Continue Do
                        End If
                        'Sacar etiqueta (PF) y exit
                        Dim cmdEtiPalet As String = _StrP.Core.ParametroConfiguracion("CmdEtiPalet")
                        If cmdEtiPalet = "" Then
                            cmdEtiPalet = "C:\STR\StrTrazabilidad.exe"
                        End If
                        Dim cmdEtiPaletParam As String = _StrP.Core.ParametroConfiguracion("CmdEtiPaletParam")
                        If cmdEtiPaletParam = "" Then
                            cmdEtiPaletParam = "INICIAR:ETI:PALE:{{SSCC}}::::PAL_INT USUARIO:EDI"
                        End If
                        cmdEtiPaletParam = cmdEtiPaletParam.Replace("{{SSCC}}", nuevoSSCC)
                        DarMensaje("Sacando etiqueta")
                        SL.Sistema.EjecutarArchivo(cmdEtiPalet, cmdEtiPaletParam)
                        DarMensaje("ESPERE........")
                        Exit Do
                    Else
                        Exit Do
                    End If
                Else
                    'Buscar la caja. (Limitada por la fecha de entrada y zona de produccion) (SQL_IDCAJA en v3)
                    Dim fe As String = Format(Now, "d")
                    Dim sqlDatosEtiqueta As String = "SELECT P.Id,P.COD_ARTICULO CodArticulo,P.Lote2Origen LoteDespiece"
                    sqlDatosEtiqueta &= " FROM ELEM_RECEPCION P"
                    sqlDatosEtiqueta &= " JOIN P_OrdenProd OP ON Op.OrdenProd=P.OpDestino"
                    sqlDatosEtiqueta &= " WHERE P.DESTINO='Transformacion'"
                    sqlDatosEtiqueta &= " AND OP.ZonaProd=" & _StrP.Core.ZonaProd.SQL_EntreComillas
                    sqlDatosEtiqueta &= _StrP.Db.GetDateFilter("P.FECHA_ENTRADA", fe, fe)
                    If TBuscarSSCC.Text.Trim <> "" Then
                        Dim sscc As String = TBuscarSSCC.Text.Trim
                        ' A leading "00" is removed from a search value longer than two
                        ' characters. For example, "00" followed by 18 digits becomes the 18
                        ' digits alone.
                        If sscc.Length > 2 Then
                            If sscc.Substring(0, 2) = "00" Then
                                sscc = sscc.Substring(2)
                            End If
                        End If
                        sqlDatosEtiqueta &= " AND P.COD_PALET=" & _StrP.Db.ToSql(sscc)
                    End If
                    ' The scanned code can match either the box code or the element ID. Newest
                    ' entries come first, so the most recent matching entry is the one used.
                    sqlDatosEtiqueta &= " AND (P.IdCaja=" & codigoBarrasMix.SQL_EntreComillas & " OR ID=" & codigoBarrasMix.SQL_EntreComillas & ")"
                    sqlDatosEtiqueta &= " ORDER BY P.FECHA_ENTRADA DESC"
                    Dim rowDatosEtiqueta As DataRow = _StrP.Core.Db.GetDataRow(sqlDatosEtiqueta)
                    If rowDatosEtiqueta Is Nothing Then
                        _StrP.Core.Utilidades.W_Ko("NO ENCONTRADO:" & codigoBarrasMix & " en la lista de entradas a transformación de la zona " & _StrP.Core.ZonaProd)
                    Else
                        Dim id As String = rowDatosEtiqueta(0).ToString
                        Dim codArt As String = rowDatosEtiqueta(1).ToString
                        Dim loteEntrada As String = rowDatosEtiqueta(2).ToString
                        Dim okCaja As Boolean = False
                        ' The first accepted box fixes the article and origin lot of the pallet.
                        ' Any later box with a different article or lot is rejected and not
                        ' counted.
                        If nCajas > 0 Then
                            'Comprobamos gemelidad.
                            If articuloPalet <> codArt OrElse loteEntrada <> lotePalet Then
                                _StrP.Core.Utilidades.W_Ko("CAJA CANCELADA" & vbCrLf & "ESTA AGRUPANDO CAJAS DE DISTINTO ARTICULO Y LOTE. " & vbCrLf &
                            "Articulo palet: " & articuloPalet & "  -  " & lotePalet & vbCrLf &
                            "Articulo esta caja: " & codArt & "  -  " & loteEntrada)
                                DarMensaje("Caja cancelada")
                            Else
                                okCaja = True
                            End If
                        Else
                            'Coge la primera caja para el lote.
                            okCaja = True
                            articuloPalet = codArt
                            lotePalet = loteEntrada
                        End If
                        If okCaja Then
                            'DESASIGNAR ENTRADA TRANSFORMACION
                            If _StrP.Core.Empresa.Produccion.Elem(id).DesasignarEntradaTransformacion(id, "Desasignar de ELVONEX:" & id) Then
                                ' Writes the new SSCC into COD_PALET and a "DEV:yyMMdd-HH:mm" note
                                ' into ObsDesglose for this element only.
                                _StrP.Core.Empresa.Produccion.Elem(id).Actualizar({id}, {"COD_PALET", "ObsDesglose"}, New Object() {nuevoSSCC, "DEV:" & Format(Now(), "yyMMdd-HH:mm")}, Nothing, "", False, False, True)
                                nCajas += 1
                                DarMensaje("OK")
                            End If
                        End If
                    End If
                End If
            Loop
        Catch ex As Exception
            MostrarError(ex)
        End Try
    End Sub

    Private Sub BRehacerListaLotes_Click(sender As Object, e As EventArgs) Handles BRehacerListaLotes.Click
        RellenaLotes()
    End Sub

    Private Sub LLoteDestino_TextChanged(sender As Object, e As EventArgs) Handles LLoteDestino.TextChanged
        ' Any change to the destination lot text calls ColocaLoteDestino with 0, so clearing the
        ' text from LLineaActual_Click also goes through here.
        ColocaLoteDestino(0)
    End Sub

    Private Sub LIdLoteDestino_DoubleClick(sender As Object, e As EventArgs) Handles LIdLoteDestino.DoubleClick
        Try
            ' _idLoteDestino is 0 until a lot is set, for example by ColocaLoteDestinoNat; only
            ' then does the lot editor open.
            If _idLoteDestino = 0 Then
                DarMensaje("No hay lote")
            Else
                _StrP.Core.Empresa.Produccion.Lotes.WinPantallaEditar(_idLoteDestino)
            End If
        Catch ex As Exception
            MostrarError(ex)
        End Try
    End Sub

    Private Sub LLineaActual_Click(sender As Object, e As EventArgs) Handles LLineaActual.Click
        ' Clearing the text fires LLoteDestino_TextChanged, which resets the destination lot.
        LLoteDestino.Text = ""
    End Sub

    Private Sub TIdNat_KeyDown(sender As Object, e As KeyEventArgs) Handles TIdNat.KeyDown
        Try
            Select Case e.KeyCode
                ' The box is emptied after each Enter, so the next scan starts clean, whether or
                ' not ProcesarIdNat succeeded.
                Case Keys.Enter
                    ProcesarIdNat(TIdNat.Text)
                    TIdNat.Text = ""
            End Select
        Catch ex As Exception

        End Try
    End Sub

    Private Sub BDarEntradaNat_Click(sender As Object, e As EventArgs) Handles BDarEntradaNat.Click
        Try
            ' The Nat data is cleared and success reported only when every check passes and
            ' ProcesarEntradasNat returns True.
            If ValidarEntradasNat() Then
                If ProcesarEntradasNat() Then
                    VaciarDatosNat(False)
                    _StrP.Core.Utilidades.W_Ok("ENTRADAS PROCESADAS")
                End If
            End If
        Catch ex As Exception
            MostrarError(ex)
        End Try
    End Sub


    Private Sub BForzarLoteNat_Click(sender As Object, e As EventArgs) Handles BForzarLoteNat.Click
        Try
            ' The article, line, OP and OT are read from the labels. Each must be non-blank before
            ' the typed code is asked for.
            Dim articulo As String = LCodArticuloLinea.Text
            Dim linea As String = LLineaActual.Text
            Dim op As String = LOP.Text
            Dim ot As String = LOT.Text
            If String.IsNullOrWhiteSpace(linea) Then
                _StrP.Core.Utilidades.W_Ko("No ha indicado la línea")
                Exit Sub
            End If
            If String.IsNullOrWhiteSpace(op) Then
                _StrP.Core.Utilidades.W_Ko("No hay OP")
                Exit Sub
            End If
            If String.IsNullOrWhiteSpace(ot) Then
                _StrP.Core.Utilidades.W_Ko("No hay OT")
                Exit Sub
            End If
            If String.IsNullOrWhiteSpace(articulo) Then
                _StrP.Core.Utilidades.W_Ko("No hay artículo final")
                Exit Sub
            End If
            ' The code is the raw two-digit second, for example "07". It is compared through
            ' A_Integer, so both "07" and "7" are accepted.
            Dim cToken As String = Format(Now(), "ss")
            Dim sConfirm As String = ""
            Dim msg As String = $"Introduzca el nº {cToken} para confirmar"
            If StrInputBox(msg, sConfirm) Then
                If cToken.A_Integer = sConfirm.A_Integer Then
                Else
                    DarMensaje("CANCELADO")
                    Exit Sub
                End If
            Else
                DarMensaje("CANCELADO")
                Exit Sub
            End If
            ' Runs only after every label check and the typed code have passed.
            CrearLoteNat(articulo, linea, op, ot)

        Catch ex As Exception
            MostrarError(ex)
        End Try
    End Sub

    Private Sub BOtrasEntradas_Click(sender As Object, e As EventArgs) Handles BOtrasEntradas.Click
        'Permitimos hacer entradas de otros productos. Solicita confirmación.
        Dim cToken As String = Format(Now(), "ss")
        Dim sConfirm As String = ""
        Dim msg As String = $"Introduzca el nº {cToken} para confirmar"
        If StrInputBox(msg, sConfirm) Then
            If cToken.A_Integer = sConfirm.A_Integer Then
            Else
                DarMensaje("CANCELADO")
                Exit Sub
            End If
        Else
            DarMensaje("CANCELADO")
            Exit Sub
        End If
        Dim id As String = ""
        ' A cancelled ID prompt does not call ProcesarOtrasEntradas; an accepted one passes the
        ' typed ID as entered.
        If StrInputBox("ID: ", id, False, False, "", False, False, False, False, False) Then
            ProcesarOtrasEntradas(id)
        Else
            DarMensaje("CANCELADO")
        End If
    End Sub

    'Devuelve False si hay un error.
    Private Function ColocaDatosLoteNat() As Boolean
        Dim articulo As String = LCodArticuloLinea.Text
        Dim linea As String = LLineaActual.Text
        Dim op As String = LOP.Text
        Dim ot As String = LOT.Text
        ' Reads the date of the production order in the OP label.
        Dim fechaOp As Date = _StrP.Core.Empresa.Produccion.OP.GetRow_1D(op).GetValue_date("Fecha")
        ' Shows the Nat lot found for the current article, line, OP and OT, or clears the label
        ' when none exists. It returns True in both cases.
        Dim lote As IRow = BuscarLoteNat(articulo, linea, op, ot)
        If lote IsNot Nothing AndAlso lote.Exists Then
            LLoteDestinoNat.Text = $"Lote: {lote.GetValue_s("Lote")} Creado: {lote.GetValue_s("FechaCrea")}"
        Else
            LLoteDestinoNat.Text = ""
        End If
        Return True
    End Function

    'Devuelve False si hay un error.
    Private Function ColocaIdNat(id As String) As Boolean
        ' Elem(id) returns the element object for this ID. When its table is the general
        ' production elements table, the ID is treated as mix; any other table means spices.
        Dim elem As __ProduccionElementos = _StrP.Core.Empresa.Produccion.Elem(id)
        Dim row As IRow = elem.GetRow(New __CV("ID", id))
        If elem.Tabla = _StrP.Core.Empresa.ProduccionElementos.Tabla Then
            'Mix.
            Return ColocaIdNatMix(row)
        Else
            'Especias.
            Return ColocaIdNatEsp(row)
        End If
    End Function

    'Devuelve False si hay un error.
    Private Function ColocaIdNatMix(rowP As IRow) As Boolean
        ' Fills the mix panel from the element row; Codes(0) supplies the displayed ID.
        LIdNat.Text = rowP.Codes(0)
        LCodArticuloNat.Text = rowP.GetValue_s("COD_ARTICULO")
        LNombreArticuloNat.Text = _StrP.Core.Empresa.Articulos.DimeNombre(LCodArticuloNat.Text)
        LBrutoNat.Text = rowP.GetValue_s("PESO_BRUTO")
        LTaraNat.Text = rowP.GetValue_s("TARA")
        ' Net weight is computed in decimal from the row, not read from it. Example: gross 25.4
        ' and tare 0.6 give 24.8.
        LNetoNat.Text = _StrP.Db.GetValue_s(rowP.GetValue_decimal("PESO_BRUTO") -
                         rowP.GetValue_decimal("TARA"))
        LFechaCaducidadNat.Text = Format(rowP.GetValue_date("FECHA_CAD"), "dd/MM/yyyy")
        LLoteOrigenNat.Text = rowP.GetValue_s("Lote2Origen")
        LPaisOriNat.Text = rowP.GetValue_s("PAIS_ORIGEN")
        LPaisCriNat.Text = rowP.GetValue_s("PAIS_CRIANZA")
        LPaisMatNat.Text = rowP.GetValue_s("PAIS_SACRIFICIO")
        LPaisDesNat.Text = rowP.GetValue_s("PAIS_DESPIECE")
        LNrsMatNat.Text = rowP.GetValue_s("NRS_MATADERO")
        ' Slaughter and production dates are shown only when the value is a date; otherwise the
        ' label is left blank.
        LFechaMatNat.Text = IIf(IsDate(rowP.GetValue_date("FECHA_MATANZA")), Format(rowP.GetValue_date("FECHA_MATANZA"), "dd/MM/yyyy"), "")
        LFechaDesNat.Text = IIf(IsDate(rowP.GetValue_date("FECHA_PROD")), Format(rowP.GetValue_date("FECHA_PROD"), "dd/MM/yyyy"), "")
        LNrsDesNat.Text = rowP.GetValue_s("NRS_DESPIECE")
        'Validar artículo y mix.
        ValidarFormulaNat()
        ValidarMixNat()
        Return True
    End Function

    'Devuelve False si hay un error.
    Private Function ColocaIdNatEsp(rowP As IRow) As Boolean
        ' Same as the mix panel but with fewer fields. The formula check again runs before the
        ' spice check for the same reason.
        LIdEsp.Text = rowP.Codes(0)
        LCodArticuloEsp.Text = rowP.GetValue_s("COD_ARTICULO")
        LNombreArticuloEsp.Text = _StrP.Core.Empresa.Articulos.DimeNombre(LCodArticuloEsp.Text)
        LBrutoEsp.Text = rowP.GetValue_s("PESO_BRUTO")
        LTaraEsp.Text = rowP.GetValue_s("TARA")
        LNetoEsp.Text = _StrP.Db.GetValue_s(rowP.GetValue_decimal("PESO_BRUTO") -
                         rowP.GetValue_decimal("TARA"))
        LFechaCaducidadEsp.Text = Format(rowP.GetValue_date("FECHA_CAD"), "dd/MM/yyyy")
        ValidarFormulaNat()
        ValidarEspeciasNat()
        Return True
    End Function

    'Devuelve False si hay error.
    Private Function ColocaLoteDestinoNat(idLote As Integer) As Boolean
        ' Stores the lot ID in the shared field used by LIdLoteDestino_DoubleClick, then shows the
        ' lot name and creation date read back from the lot row.
        _idLoteDestino = idLote
        Dim rowLote As IRow = _StrP.Core.Empresa.Produccion.Lotes.GetRow(idLote)
        LLoteDestinoNat.Text = $"Lote: {rowLote.GetValue_s("Lote")} Creado: {rowLote.GetValue_s("FechaCrea")}"
        LIdLoteDestinoNat.Text = "IdLote:" & _idLoteDestino.ToString
        Return True
    End Function

    Private Function ValidarEntradasNat() As Boolean
        'Hay lote natillas.
        If Not ValidarLoteNat() Then Return False
        'Hay una formula para el articulo final.
        If Not ValidarFormulaNat() Then Return False
        'Hay mix de magros y es válido.
        If Not ValidarMixNat() Then Return False
        'Hay especias y son validas.
        If Not ValidarEspeciasNat() Then Return False
        Return True
    End Function

    Private Function ValidarFormulaNat() As Boolean
        ' Looks up the formula whose output is the line article, valid at the database server
        ' date. The result is kept for the input checks.
        _formulaStructure = _StrP.Core.Empresa.Formulas.DameFormulaArticuloOutput(LCodArticuloLinea.Text, _StrP.Core.Db.GetServerDate)
        If _formulaStructure Is Nothing Then
            _StrP.Core.Utilidades.W_Ko("No existe fórmula para la PLU")
            Return False
        Else
            Return True
        End If
    End Function

    Private Function ValidarMixNat() As Boolean
        ' The mix ID is taken from LIdNat, so the ID must have been scanned and shown first.
        Dim id As String = LIdNat.Text
        Dim row As IRow = _StrP.Core.Empresa.Produccion.Elem(id).GetRow(New __CV("ID", id))
        If row Is Nothing OrElse Not row.Exists Then
            _StrP.Core.Utilidades.W_Ko("Falta mix de magros")
            Return False
        End If
        ' Only an element whose destination is still Almacen is available; any other destination
        ' is reported with its current value.
        If row.GetValue_s("Destino") <> StrTrazaCore.__Core.__Empresa.__ProduccionElementos.EnumDestinos.Almacen Then
            _StrP.Core.Utilidades.W_Ko($"Mix en estado {row.GetValue_s("Destino")}. No disponible")
            Return False
        End If
        'Bloqueo
        If _StrP.Core.Empresa.Produccion.Elem(id).EstaBloqueado(row.GetDataRow, True) Then
            Return False
        End If
        'Validar que el mix es válido para el lote.
        If Not _StrP.Core.Empresa.Formulas.FormulaTieneArticuloInput(_formulaStructure, row.GetValue_s("COD_ARTICULO")) Then
            _StrP.Core.Utilidades.W_Ko("Mix no válido según fórmula")
            Return False
        End If
        Return True
    End Function

    Private Function ValidarEspeciasNat() As Boolean
        ' Same rules as the mix check, applied to the spice ID in LIdEsp.
        Dim id As String = LIdEsp.Text
        Dim row As IRow = _StrP.Core.Empresa.Produccion.Elem(id).GetRow(New __CV("ID", id))
        If row Is Nothing OrElse Not row.Exists Then
            _StrP.Core.Utilidades.W_Ko("Faltan especias")
            Return False
        End If
        If row.GetValue_s("Destino") <> StrTrazaCore.__Core.__Empresa.__ProduccionElementos.EnumDestinos.Almacen Then
            _StrP.Core.Utilidades.W_Ko($"Especias en estado {row.GetValue_s("Destino")}. No disponible")
            Return False
        End If
        'Bloqueo
        If _StrP.Core.Empresa.Produccion.Elem(id).EstaBloqueado(row.GetDataRow, True) Then
            Return False
        End If
        'Validar que la especia es válida para el lote.
        If Not _StrP.Core.Empresa.Formulas.FormulaTieneArticuloInput(_formulaStructure, row.GetValue_s("COD_ARTICULO")) Then
            _StrP.Core.Utilidades.W_Ko("Especias no válidas según fórmula")
            Return False
        End If
        Return True
    End Function

End Class

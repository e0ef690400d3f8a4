' Scans identifiers at a transformation-entry form and registers each element's entry into
' transformation against the current production line, destination lot and work order. ProcesarId
' sorts a scanned code by its length and prefix: line labels switch the active line, element codes
' go to RellenarId, pallet codes are resolved to one element, and some "00" codes are rewritten
' and processed again. RellenarId loads the element row into the labels, checks blocks and the
' destination lot, then calls the registration routine and paints LInfoOK green or red. Changing
' the line label loads the active order and work order, and several label TextChanged handlers
' derive the name and day counts from what RellenarId writes. TimerOK turns the coloured banner
' into coloured text after one second.
Imports D = VALRITO.Types

Imports StrMaestroDX
Imports StrDX
Imports StrTrazaCore
Imports StrExtensiones
Imports T = StrTrazaCore.__Core

Partial Public Class FEntradaTransformacion
    Inherits DevExpress.XtraEditors.XtraForm

    ''' <summary>
    ''' Returns True only when the element exists, is not blocked, its origin lot is not blocked and
    ''' the entry was registered; every False path either paints LInfoOK red or leaves the message
    ''' to the called routine. forzarCambioLote is only passed on to ComprobarLoteDestino.
    ''' </summary>
    Private Function RellenarId(id As String, Optional forzarCambioLote As Boolean = False) As Boolean
        Try
            Dim row As DataRow = _StrP.Core.Empresa.ProduccionElementos(id)
            If row Is Nothing Then
                LInfoOK.Visible = True
                LInfoOK.ForeColor = Color.White
                LInfoOK.BackColor = Color.Red
                LInfoOK.Text = "** NO ENCONTRADO:" & id & " **"
                Return False
            End If
            ' A date in FechaBloqueo marks the element as blocked, whoever and whenever blocked it
            ' is shown in the message, and no labels are filled.
            If IsDate(row("FechaBloqueo")) Then
                _StrP.Core.Utilidades.W_Ko("Id bloqueado " & id & vbCrLf & "Por " & row("UsuBloqueo").ToString & vbCrLf & "Fecha bloqueo: " & Format(CDate(row("FechaBloqueo")), "G"), 0, False)
                Return False
            End If
            Dim codArt As String = row("COD_ARTICULO").ToString
            Dim lote_origen As String = row("Lote2Origen").ToString
            ' The origin lot is checked after the element block, and on a blocked lot the method
            ' returns before any label changes, so the screen still shows the previous element.
            If _StrP.Core.Empresa.ProduccionElementos.EstaLoteBloqueado("", lote_origen, codArt, True, _StrP.Core.CompanyIsMELVAVEL) Then Return False

            ' Writing LCodArticulo fires LCodArticulo_TextChanged, which fills the article name.
            LId.Text = id
            LCodArticulo.Text = codArt

            ' If FECHA_PROD or FECHA_CAD is not a date the label keeps whatever it showed before;
            ' setting LFechaDes also fires the handler that fills LDiasVacio.
            If IsDate(row("FECHA_PROD")) Then LFechaDes.Text = Format(row("FECHA_PROD"), "d")
            LLoteOrigen.Text = lote_origen
            If IsDate(row("FECHA_CAD")) Then LFechaCaducidad.Text = Format(row("FECHA_CAD"), "d")


            Dim bruto As Double = Extensiones.A_Double_O(row("PESO_BRUTO"))
            Dim tara As Double = Extensiones.A_Double_O(row("TARA"))
            LBruto.Text = Format(bruto, "0.00")
            LTara.Text = Format(tara, "0.00")
            ' Net is bruto minus tara, e.g. 25.40 minus 1.20 gives "24.20 kg" on the label.
            Dim neto As Double = bruto - tara

            LNeto.Text = Format(neto, "0.00") & " kg"
            LPaisOri.Text = row("PAIS_ORIGEN").ToString
            LPaisCri.Text = row("PAIS_CRIANZA").ToString
            LPaisMat.Text = row("PAIS_SACRIFICIO").ToString
            LNrsMat.Text = row("NRS_MATADERO").ToString
            ' Setting this label fires LFechaMatanza_TextChanged, which recomputes
            ' LDiasMaduracion.
            LFechaMat.Text = row("FECHA_MATANZA").ToString
            LPaisDes.Text = row("PAIS_DESPIECE").ToString
            LNrsDes.Text = row("NRS_DESPIECE").ToString

            If Not ComprobarLoteDestino(forzarCambioLote) Then
                ' OrElse keeps the question from being asked when GenerarLotesStr is set, which
                ' cancels at once; if the user answers No the entry goes on with whatever
                ' LLoteDestino shows.
                If GenerarLotesStr OrElse MsgBox("Hubo errores comprobando el lote. ¿Cancelo la entrada?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                    SW.Util.DarMensaje("Cancelado")
                    LInfoOK.Visible = True
                    LInfoOK.ForeColor = Color.White
                    LInfoOK.BackColor = Color.Red
                    LInfoOK.Text = "** ERROR REGISTRANDO ENTR.TRANSF.**"
                    Return False
                End If
            End If

            Dim lote_destino As String = LLoteDestino.Text
            ' A non-numeric lot text such as "..." becomes lot 1, while a numeric one like
            ' "240012" is converted with A_Long.
            Dim lote As Long = If(IsNumeric(lote_destino), lote_destino.A_Long(False), 1)
            Dim serie As String = LSerieDestino.Text
            ' "..." is the series label's placeholder and is sent as an empty series.
            If serie = "..." Then serie = ""
            Dim codPersPesador As String = LCodPersonal.Text

            Dim resul As Boolean

            Dim lineaActual As String = LLineaActual.Text


            ' When a destination lot id has been set, the shorter registration call is used with
            ' Date.MinValue as date; otherwise the older call receives the current time and the
            ' lot number, lot text, operator, order, work order and line article from the labels.
            If _idLoteDestino > 0 Then
                resul = _StrP.Core.Empresa.ProduccionElementos.EntradaEnTransformacion(id, _idLoteDestino, lineaActual, Date.MinValue, serie, False, "", "", "")
            Else
                Dim fechaEntrada As DateTime = Now
                resul = _StrP.Core.Empresa.ProduccionElementos.EntradaEnTransformacion_obsoleto_(id, fechaEntrada, lote, lote_destino, lote_destino,
                codPersPesador, serie, LOP.Text, LOT.Text, LOT.Text, lineaActual, 0, "", True, "", 0, 0, "", LCodArticuloLinea.Text, "", False)
            End If

            If resul Then
                LInfoOK.Visible = True
                LInfoOK.ForeColor = Color.White
                LInfoOK.BackColor = Color.Green
                ' The success text uses _codigoLineaActual, not the lineaActual text sent in the
                ' registration.
                LInfoOK.Text = "OK - Línea " & _codigoLineaActual
                Return True
            Else
                LInfoOK.Visible = True
                LInfoOK.ForeColor = Color.White
                LInfoOK.BackColor = Color.Red
                LInfoOK.Text = "** ERROR REGISTRANDO ENTR.TRANSF.**"
                Return False
            End If
        Catch ex As Exception
            SW.Util.MostrarError(ex, "")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Returns False only on a cancelled pallet pick, a failed pallet read or an exception; the
    ''' results of RellenarId inside the length cases are not passed on, so those paths return True.
    ''' </summary>
    Private Function ProcesarId(id As String) As Boolean
        Dim dontMsg As Boolean
        Try
            LId.Text = id
            ' An empty TId box clears the element labels instead of processing id.
            If TId.Text = "" Then
                VaciarDatosMP()

            Else
                'Check for L- variable labels.
                If id.Length > 3 AndAlso id.Substring(0, 2).ToUpper = "L-" Then
                    Dim i As String = id
                    SL.Datos.VCad(i, "-")
                    Dim btnLn As DevExpress.XtraEditors.CheckButton = BotonLinea(i)
                    If btnLn IsNot Nothing Then btnLn.Checked = True
                Else

                    ' Elements are only processed once a line is loaded into LLineaActual.
                    If LLineaActual.Text = "" Then
                        LInfoOK.Visible = True
                        LInfoOK.ForeColor = Color.White
                        LInfoOK.BackColor = Color.Red
                        LInfoOK.Text = "** NO HA INDICADO LA LINEA **"
                    Else
                        ' Codes of four characters or fewer show "** Error **"; longer ones are
                        ' sorted by exact length below.
                        If id.Length > 4 Then

                            Select Case id.Length
                                Case 13
                                    Call RellenarId(id, False)
                                Case 18
                                    'Busco si es un palet
                                    Dim dt As DataTable = _StrP.Core.Db.GetDataTable("SELECT P.Id,P.Destino,P.PESO_BRUTO-P.TARA Neto,P.COD_ARTICULO Codigo,A.Nombre,P.Lote2 Lote,P.FECHA_ENTRADA FechaTransformacion,P.TipoRegistro FROM ELEM_RECEPCION P JOIN ARTICULOS A ON A.COD_ARTICULO=P.COD_ARTICULO WHERE P.COD_PALET=" & id.SQL_EntreComillas("'") & " ORDER BY P.Destino", "Table")
                                    If dt IsNot Nothing AndAlso dt.Rows.Count > 0 Then
                                        Dim row As DataRow
                                        ' A single element is taken directly; with several, the
                                        ' code first decides whether the pallet goes straight to
                                        ' transformation or the user must pick one.
                                        If dt.Rows.Count = 1 Then
                                            row = dt.Rows(0)
                                        Else
                                            'Determinar si es un palet que no hay que pase por recepción y va a Transformacion siempre
                                            Dim esPaletSalidaTrans As Boolean = False

                                            Dim tipoReg As String = ""
                                            ' When DatoComun yields a common TipoRegistro, only
                                            ' "CJ" marks the pallet; otherwise the rows are
                                            ' counted.
                                            If _StrP.Core.Empresa.ProduccionAgrupaciones.DatoComun(id, "TipoRegistro", tipoReg, 0, Nothing) Then
                                                If tipoReg = "CJ" Then esPaletSalidaTrans = True
                                            Else
                                                Dim conteoCjs As Integer = 0
                                                Dim conteoPls As Integer = 0
                                                ' Exactly one "PL" row with the rest "CJ" marks the
                                                ' pallet, e.g. PL, CJ, CJ gives conteoPls = 1; PL,
                                                ' PL gives 2 and a pick list, and any other type
                                                ' resets the count and stops the loop.
                                                For Each r As DataRow In dt.Rows
                                                    Select Case r("TipoRegistro").ToString
                                                        Case "PL"
                                                            conteoPls += 1
                                                        Case "CJ"
                                                            conteoCjs += 1
                                                        Case Else
                                                            conteoPls = 0
                                                            Exit For
                                                    End Select
                                                Next

                                                If conteoPls = 1 Then esPaletSalidaTrans = True
                                            End If

                                            If esPaletSalidaTrans Then
                                                'verificar si ya están transformados.
                                                RellenarSSCC(id)
                                                ' Leaving row as Nothing skips the Destino handling
                                                ' below, since RellenarSSCC has handled the pallet.
                                                row = Nothing
                                            Else

                                                ' The user picks one element from a read-only grid
                                                ' of the query rows; a cancel returns False before
                                                ' TimerOK is started.
                                                Dim vw As New FGridLista(FGridLista.Accion.SoloLectura, dt, "SelId_CYE_ET", "Defecto", "Seleccione el ID", False, "", "", "")
                                                If vw.ShowDialog <> DialogResult.OK Then
                                                    SW.Util.DarMensaje("CANCELADO")
                                                    Return False
                                                End If
                                                row = vw.z_DR_Actual
                                            End If
                                        End If

                                        If row IsNot Nothing Then
                                            Dim _id As String = row("Id").ToString
                                            Dim _destino As String = row("Destino").ToString
                                            ' Only "Almacen" elements are registered;
                                            ' "Transformacion" shows the date of the earlier
                                            ' transformation, and any other Destino does nothing.
                                            Select Case _destino
                                                Case "Almacen"
                                                    RellenarId(_id, False)
                                                    dontMsg = True
                                                Case "Transformacion"
                                                    If Not dontMsg Then
                                                        Dim msg As String = "Este ID ya fue transformado el " & Format(row("FechaTransformacion"), "G")
                                                        _StrP.Core.Utilidades.W_Ko(msg, 0, False)
                                                    End If
                                            End Select
                                        End If

                                    End If
                                Case Else

                                    ' Codes starting with "00" that carry this company code from
                                    ' the fourth character, or are 9 characters long, are read as
                                    ' store pallets, but only when CompanyIsMELVAVEL is set. The
                                    ' pallet number LeerPalet returns is processed again.
                                    If id.Substring(0, 2) = "00" AndAlso (id.Length = 9 OrElse (id.Length > 9 AndAlso id.Substring(3, 6) = "843602")) Then
                                        'Es el sscc de un palet de Tienda. Obtener el número de palet
                                        'Si esta el código de empresa mio, debería aparecer el numero de palet, en el que busco elementos.
                                        If _StrP.Core.CompanyIsMELVAVEL Then
                                            ' LeerPalet's non-empty result is fed back into
                                            ' ProcesarId, which sorts it by its own length and
                                            ' prefix; an empty result is reported as an error.
                                            Dim lecturaPalet As String = _StrP.Core.SGI.LeerPalet(id, "", Date.MinValue)
                                            If lecturaPalet <> "" Then
                                                Return ProcesarId(lecturaPalet)
                                            Else
                                                LInfoOK.Visible = True
                                                LInfoOK.ForeColor = Color.White
                                                LInfoOK.BackColor = Color.Red
                                                LInfoOK.Text = "** Error CREANDO PALET " & id & " **"
                                                Return False
                                            End If

                                        End If

                                    ElseIf id.Substring(0, 2) = "00" AndAlso id.Length = 20 Then
                                        ' A 20-character "00" code that did not match the branch
                                        ' above loses its first two characters, so it comes back
                                        ' with 18 characters and reaches the pallet case.
                                        Return ProcesarId(id.Substring(2))
                                    End If
                            End Select
                        Else
                            LInfoOK.Visible = True
                            LInfoOK.ForeColor = Color.White
                            LInfoOK.BackColor = Color.Red
                            LInfoOK.Text = "** Error **"
                        End If

                    End If

                    ' The banner is dimmed one second later by TimerOK_Tick; the early returns
                    ' above skip this, though the recursive calls start the timer themselves.
                    TimerOK.Interval = 1000
                    TimerOK.Start()
                End If
            End If
            Return True
        Catch ex As Exception
            SW.Util.MostrarError(ex, "")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Clears every label RellenarId fills plus the derived name and day counts and hides the
    ''' banner; the line, order and lot labels are left alone.
    ''' </summary>
    Private Function VaciarDatosMP() As Boolean
        Try
            LInfoOK.Visible = False
            LId.Text = ""
            LCodArticulo.Text = ""
            LNombreArticulo.Text = ""
            LFechaCaducidad.Text = ""
            LLoteOrigen.Text = ""
            LPaisOri.Text = ""
            LPaisCri.Text = ""
            LPaisMat.Text = ""
            LNrsMat.Text = ""
            LFechaMat.Text = ""
            LPaisDes.Text = ""
            LNrsDes.Text = ""
            LFechaDes.Text = ""
            LNeto.Text = ""
            LBruto.Text = ""
            LTara.Text = ""
            LDiasVacio.Text = ""
            LDiasMaduracion.Text = ""
            Return True
        Catch ex As Exception
            SW.Util.MostrarError(ex, "")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Layout is recomputed on every resize and any failure during it is ignored.
    ''' </summary>
    Private Sub FEntradaTransformacion_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        Try
            DimensionarControles()
        Catch

        End Try
    End Sub

    Private Sub TimerOK_Tick(sender As Object, e As EventArgs) Handles TimerOK.Tick
        Try
            ' The banner colour moves to the text and the background takes LLId's colour, so red
            ' or green text remains after the flash.
            LInfoOK.ForeColor = LInfoOK.BackColor
            LInfoOK.BackColor = LLId.BackColor
            TimerOK.Stop()
        Catch

        End Try
    End Sub


    ''' <summary>
    ''' Loads the production order and work order for the new line; _formCargado keeps this from
    ''' running while the form is still being set up.
    ''' </summary>
    Private Sub LLineaActual_TextChanged(sender As Object, e As EventArgs) Handles LLineaActual.TextChanged
        Try
            If Not _formCargado Then Exit Sub

            Dim nLinea As String = LLineaActual.Text

            ' An empty line clears the work order and line article but leaves LOP as it was.
            If nLinea = "" Then
                LOT.Text = ""
                LCodArticuloLinea.Text = ""
                LNombreArticuloLinea.Text = ""
            End If
            ' The search repeats for the same line only when _naturales is set; otherwise it runs
            ' only when the line differs from _lineaCargada.
            If nLinea <> "" AndAlso (_naturales = True OrElse nLinea <> _lineaCargada) Then
                ' Reset before the lookup so that a failed search leaves no loaded line and the
                ' next change searches again.
                _lineaCargada = ""
                LOP.Text = ""
                LOT.Text = ""

                Dim seBusco As Boolean
                Dim op As String

                ' An order in the Reposo state is preferred, and the Activa state is tried only
                ' when none is found.
                op = _StrP.OrdenesTrabajo.DimeOP_Activa(nLinea, seBusco, T.__Empresa.__Produccion.EstadosOrdenesTrabajo.Reposo)

                If op = "" Then
                    op = _StrP.OrdenesTrabajo.DimeOP_Activa(nLinea, seBusco, T.__Empresa.__Produccion.EstadosOrdenesTrabajo.Activa)
                    If op = "" Then
                        _StrP.Core.Utilidades.W_Ko("No hay ordenes de producción para la fecha actual", 0, False)
                        Exit Sub
                    End If
                End If


                LOP.Text = op

                'Obtener OT
                Dim ot As String = _StrP.OrdenesTrabajo.DimeOT_Activa(op, nLinea)

                ' With no active work order for the order and line, the user picks one from
                ' SeleccionarOT.
                If ot = "" Then
                    ot = SeleccionarOT()
                End If
                If ot <> "" Then
                    LOT.Text = ot
                    RellenarOT()
                    ' Recorded only after a work order was found, which is what the comparison
                    ' above relies on.
                    _lineaCargada = nLinea
                Else
                    _StrP.Core.Utilidades.W_Ko("No hay O.T. activa", 0, False)
                End If
            End If
        Catch ex As Exception
            SW.Util.MostrarError(ex, "")
        End Try
    End Sub


    ''' <summary>
    ''' Fills the line article code and name from the work order in LOT; the null-conditional call
    ''' gives Nothing as the name when no product row exists for the code.
    ''' </summary>
    Private Function RellenarOT() As Boolean
        Try
            Dim ot As String = LOT.Text
            If ot = "" Then
                LCodArticuloLinea.Text = ""
                LNombreArticuloLinea.Text = ""
            Else
                Dim codArticuloLinea As String = _StrP.OrdenesTrabajo.ValorCampo({ot}, "CodArticulo").ToString
                Dim nombreArticuloLinea As String = _StrP.Core.AppData.ProductsTable.GetProductRow(codArticuloLinea)?.GetName
                LCodArticuloLinea.Text = codArticuloLinea
                LNombreArticuloLinea.Text = nombreArticuloLinea
                ' With _naturales set, the lot data are placed after every work order change.
                If _naturales = True Then ColocaDatosLoteNat()
            End If
            Return True
        Catch ex As Exception
            SW.Util.MostrarError(ex, "")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Returns the OrdenTrabajo of the row picked, "" when none is picked, or the current LOT text
    ''' if anything throws, so callers keep the current work order on errors.
    ''' </summary>
    Private Function SeleccionarOT() As String
        Try
            Dim sql_OT As String = "Select OT.OrdenTrabajo, OT.Orden, OT.Nombre, OT.CodArticulo, OT.Fecha, OT.DuracionPrevista_min, OT.Estado, P.FechaEntrega, OT.LineaProduccion, SUM(P.Peso_kg) kgProductoFinal"
            sql_OT &= " FROM " & _StrP.OrdenesTrabajo.Tabla & " OT"
            sql_OT &= " JOIN P_OrdenProdPT P ON P.OrdenTrabajo=OT.OrdenTrabajo"
            ' Only work orders of the order shown in LOP are listed, with its value passed through
            ' ToSql.
            Dim w As String = "OT.OrdenProd=" & _StrP.Db.ToSql(LOP.Text)
            ' Ticking ChVerOtsFinalizadas drops the state filter; otherwise only Activa and Reposo
            ' work orders are listed, and annulled ones are always excluded.
            If ChVerOtsFinalizadas.Checked Then
            Else
                w &= " AND (OT.Estado='" & T.__Empresa.__Produccion.EstadosOrdenesTrabajo.Activa.ToString & "' OR OT.Estado='" & T.__Empresa.__Produccion.EstadosOrdenesTrabajo.Reposo.ToString & "')"
            End If
            w &= " AND OT.FechaAnulacion IS NULL"
            sql_OT &= " WHERE " & w
            ' The grouping adds up P.Peso_kg per work order as kgProductoFinal.
            sql_OT &= " GROUP BY OT.OrdenTrabajo,OT.Orden,OT.Nombre,OT.CodArticulo,OT.Fecha,OT.DuracionPrevista_min,OT.Estado,P.FechaEntrega, OT.LineaProduccion"

            Using vw As New FGridLista(FGridLista.Accion.SoloLectura, _StrP.Db, sql_OT, "SelOT", "Def", "Seleccionar OT", False, "", "", "")
                vw.ShowDialog()


                If vw.z_DR_Actual Is Nothing Then Return ""
                ' Column 0 of the selected row is OT.OrdenTrabajo, the first column of the query.
                Return vw.z_DR_Actual(0).ToString
            End Using
        Catch ex As Exception
            SW.Util.MostrarError(ex, "")
            Return LOT.Text
        End Try
    End Function

    ''' <summary>
    ''' Lets the user replace the work order by hand, then puts the focus back on TId with its text
    ''' selected for the next scan.
    ''' </summary>
    Private Sub BCambiarOT_Click(sender As Object, e As EventArgs) Handles BCambiarOT.Click
        Try
            Dim ot As String = SeleccionarOT()
            If ot <> "" Then
                LOT.Text = ot
                RellenarOT()
            End If
            TId.Focus()
            TId.SelectAll()
        Catch ex As Exception
            SW.Util.MostrarError(ex, "")
        End Try
    End Sub

    Private Sub LFechaDes_TextChanged(sender As Object, e As EventArgs) Handles LFechaDes.TextChanged
        Try
            If IsDate(LFechaDes.Text) Then
                ' Counts day boundaries from now to the date, so a date five days ago gives -5.
                Dim dif As Long = DateDiff(DateInterval.Day, Now, CDate(LFechaDes.Text))
                LDiasVacio.Text = Format(dif)
            Else
                LDiasVacio.Text = ""
            End If
        Catch
        End Try
    End Sub

    Private Sub LCodArticulo_TextChanged(sender As Object, e As EventArgs) Handles LCodArticulo.TextChanged
        Try
            If LCodArticulo.Text = "" Then
                LNombreArticulo.Text = ""
            Else
                Dim a As String
                ' _StrP can be Nothing when the label changes before the form has its context, and
                ' the name is then left empty.
                If _StrP Is Nothing Then
                    a = ""
                Else
                    a = _StrP.Core.Empresa.Articulos.DimeNombre(LCodArticulo.Text)
                End If
                LNombreArticulo.Text = a
            End If
        Catch

        End Try
    End Sub

    Private Sub LFechaMatanza_TextChanged(sender As Object, e As EventArgs) Handles LFechaMat.TextChanged
        Try
            If IsDate(LFechaMat.Text) Then
                ' Same sign as the production date count: a slaughter date 10 days ago gives -10.
                Dim dif As Long = DateDiff(DateInterval.Day, Now, CDate(LFechaMat.Text))
                LDiasMaduracion.Text = Format(dif)
            Else
                LDiasMaduracion.Text = ""
            End If
        Catch

        End Try
    End Sub
    Private Sub LLoteDestino_Click(sender As Object, e As EventArgs) Handles LLoteDestino.Click
        Try
            Dim L As String = LLoteDestino.Text
            ' StrInputBox returns the typed value in L; a cancelled box leaves the label
            ' untouched.
            If Not SW.Util.StrInputBox("Lote:", L, False, False, "", False, False, True, False, False) Then Exit Sub

            LLoteDestino.Text = L
            ' Only six-character lots are looked up for their lot id and passed to
            ' ColocaLoteDestino; other lengths just change the label text.
            If L.Length = 6 Then
                Dim loteErp As String = _StrP.Core.Empresa.Produccion.Lotes.DimeIdLoteTrz(L)
                ColocaLoteDestino(loteErp)
            End If

        Catch ex As Exception
            SW.Util.MostrarError(ex, "")
        End Try
    End Sub

    Private Sub LOP_Click(sender As Object, e As EventArgs) Handles LOP.Click
        Try
            Dim seBusco As Boolean

            Dim op As String
            ' Unlike the line change handler, only the Activa state is searched here.
            op = _StrP.OrdenesTrabajo.DimeOP_Activa(LLineaActual.Text, seBusco, T.__Empresa.__Produccion.EstadosOrdenesTrabajo.Activa)

            If op = "" Then
                _StrP.Core.Utilidades.W_Ko("No hay ordenes de producción para la fecha actual", 0, False)
                Exit Sub
            End If
            LOP.Text = op
        Catch ex As Exception
            SW.Util.MostrarError(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Each log tab is refilled when it is selected, and errors during the refill are ignored.
    ''' </summary>
    Private Sub XtraTabC_SelectedPageChanged(sender As Object, e As DevExpress.XtraTab.TabPageChangedEventArgs) Handles XtraTabC.SelectedPageChanged
        Try
            If XtraTabC.SelectedTabPage Is XtraTabPageLog Then
                RellenaLog()
            ElseIf XtraTabC.SelectedTabPage Is XtraTabPageLogMermas Then
                RellenaMermas()
            ElseIf XtraTabC.SelectedTabPage Is XtraTabPageLotes Then
                RellenaLotes()
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub BRefrescarLog_Click(sender As Object, e As EventArgs) Handles BRefrescarLog.Click
        RellenaLog()
    End Sub

    Private Sub BLogDevolver_Click(sender As Object, e As EventArgs) Handles BLogDevolver.Click
        Try
            Dim row As DataRow = _strGridLog.FilaActual
            If row Is Nothing Then
                SW.Util.DarMensaje("Seleccione ID")
                Exit Sub
            End If

            ' Column 0 of the log row is the element id that is returned; the log is refilled
            ' after the modal weighing form closes.
            Dim id As String = row(0).ToString
            Dim FPesaje As New FPesajeProducto(_StrP, FPesajeProducto.TiposProducto.devolucionMP, id)
            FPesaje.ShowDialog()

            RellenaLog()
        Catch ex As Exception
            SW.Util.MostrarError(ex, "")
        End Try
    End Sub

    Private Sub BLogMermas_Click(sender As Object, e As EventArgs) Handles BLogMermas.Click
        Try
            Dim row As DataRow = _strGridLog.FilaActual
            If row Is Nothing Then
                SW.Util.DarMensaje("Seleccione ID")
                Exit Sub
            End If

            Dim idRecepcion As String = row(0).ToString
            Dim codArt As String = row("CodArticuloFinal").ToString
            Dim opDestino As String = row("OpDestino").ToString
            Dim otDestino As String = row("OtDestino").ToString
            Dim lineaProdDestino As String = row("LineaProdDestino").ToString
            ' A log row without a final article cannot be used as the origin of a waste record.
            If codArt = "" Then
                MsgBox("Seleccione el origen de la merma")
                Exit Sub
            End If

            ' The row's destination order, work order, line and cutting lot become the origin
            ' fields of the waste weighing.
            Dim FPesaje As New FPesajeProducto(_StrP, FPesajeProducto.TiposProducto.merma, idRecepcion)
            FPesaje.z_CodArtFinalOri = codArt
            FPesaje.z_OpOrigen = opDestino
            FPesaje.z_OtOrigen = otDestino
            FPesaje.z_LineaPrOrigen = lineaProdDestino
            FPesaje.z_Lote2 = row("LoteDespiece").ToString

            FPesaje.ShowDialog()

            RellenaLog()
        Catch ex As Exception
            SW.Util.MostrarError(ex, "")
        End Try
    End Sub

    Private Sub LOT_Click(sender As Object, e As EventArgs) Handles LOT.Click

    End Sub
End Class

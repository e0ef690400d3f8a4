' Handles the Nat entry panel of a transformation-entry form: it interprets scanned readings,
' finds or creates the production lot for the current article, line and orders, validates
' weighings and records them as entries into transformation. Form labels act as the working state:
' the line, article, OP and OT labels feed the lot lookup, and the Nat and Esp id labels feed the
' paired entry. ValidarLoteNat stores the found lot in _rowLote, which ProcesarEntradasNat and
' ProcesarOtrasEntradas read for its Id, so lot validation must succeed before either records
' anything. Readings are routed by length, and pack codes and 00-prefixed codes are reduced
' recursively to a single element id.
Imports System.Data.SqlClient
Imports StrTrazaCore.__Core
Imports StrTrazaCore.__Core.__Empresa.__ProduccionElementos
Imports StrTrazaCore.__Core.__Empresa.__Formulas
Imports StrMaestroDX.__Maestro
Imports VALRITO.Data
Imports System.Threading.Thread
Imports VALRITO.Types
Imports StrExtensiones.Extensiones
Imports StrTrazaCore.__Core.__Empresa
Imports VALRITO
Imports SW.Util
Imports StrPLCsTrazaApp
Imports StrTrazaCore.__Core.__Empresa.__ConsPL.__Consulta
Imports EcmPlcBase
Imports StrTrazaApi.__Api
Imports StrTrazaApi.__SrvTraza
Imports StrTrazaApi.__Api.__Lote
Imports StrTrazaApi.__Api.__Elemento
Imports StrTrazaApi.__Api.__Elemento.__Modulos


Partial Public Class FEntradaTransformacion
    Inherits DevExpress.XtraEditors.XtraForm

    ''' <summary>
    ''' Checks that the article, line and OP labels are filled (OT is passed on unchecked), then
    ''' looks up the latest matching lot; on success the row is kept in _rowLote, and on each
    ''' failure a warning is shown and False is returned.
    ''' </summary>
    Private Function ValidarLoteNat() As Boolean
        Dim codArtFinal As String
        Dim linea As String
        Dim op As String

        codArtFinal = LCodArticuloLinea.Text
        linea = LLineaActual.Text
        op = LOP.Text
        Dim ot = LOT.Text

        If String.IsNullOrWhiteSpace(codArtFinal) Then
            _StrP.Core.Utilidades.W_Ko("No hay artículo final")
            Return False
        End If

        If String.IsNullOrWhiteSpace(linea) Then
            _StrP.Core.Utilidades.W_Ko("No ha indicado la línea")
            Return False
        End If

        If String.IsNullOrWhiteSpace(op) Then
            _StrP.Core.Utilidades.W_Ko("No hay OP")
            Return False
        End If

        'Validación del lote
        Dim rowLote = BuscarLoteNat(codArtFinal, linea, op, ot)

        ' Clearing _rowLote here stops a lot found by an earlier call from being used after a
        ' failed lookup.
        If rowLote Is Nothing Then
            _StrP.Core.Utilidades.W_Ko("Sin lote")
            _rowLote = Nothing
            Return False
        End If

        _rowLote = rowLote
        Return True

    End Function

    ''' <summary>
    ''' Accepts a weighing only if its element row exists, its Destino equals the warehouse
    ''' destination, it is not blocked and its article is an input of the formula in
    ''' _formulaStructure; the block check is the only failure that shows no message from this
    ''' method.
    ''' </summary>
    Private Function ValidarOtrasEntradasNat(id As String) As Boolean
        Dim rowElem As IRow

        rowElem = _StrP.Core.Empresa.Produccion.Elem(id).GetRow(New __CV("ID", id))

        If rowElem Is Nothing OrElse Not rowElem.Exists Then
            _StrP.Core.Utilidades.W_Ko("No existe el pesaje")
            Return False
        End If

        If rowElem.GetValue_s("Destino") <> EnumDestinos.Almacen Then
            _StrP.Core.Utilidades.W_Ko($"Pesaje en estado {rowElem.GetValue_s("Destino")}. No disponible")
            Return False
        End If

        If _StrP.Core.Empresa.Produccion.Elem(id).EstaBloqueado(rowElem.GetDataRow, True) Then Return False

        If Not _StrP.Core.Empresa.Formulas.FormulaTieneArticuloInput(_formulaStructure, rowElem.GetValue_s("COD_ARTICULO")) Then
            _StrP.Core.Utilidades.W_Ko("Pesaje no válido según fórmula")
            Return False
        End If

        Return True

    End Function


    ''' <summary>
    ''' Clears the Nat and Esp detail labels and hides the status label; the destination lot label
    ''' is left as is unless vaciarLoteDestino is True. Always returns True.
    ''' </summary>
    Private Function VaciarDatosNat(Optional vaciarLoteDestino As Boolean = False) As Boolean

        LInfoOKNat.Visible = False

        LIdNat.Text = ""
        LCodArticuloNat.Text = ""
        LNombreArticuloNat.Text = ""
        LNetoNat.Text = ""
        LBrutoNat.Text = ""
        LTaraNat.Text = ""
        LFechaCaducidadNat.Text = ""

        LIdEsp.Text = ""
        LCodArticuloEsp.Text = ""
        LNombreArticuloEsp.Text = ""
        LNetoEsp.Text = ""
        LBrutoEsp.Text = ""
        LTaraEsp.Text = ""
        LFechaCaducidadEsp.Text = ""

        LLoteOrigenNat.Text = ""
        If vaciarLoteDestino Then
            LLoteDestinoNat.Text = ""
        End If
        LPaisOriNat.Text = ""
        LPaisCriNat.Text = ""
        LPaisMatNat.Text = ""
        LPaisDesNat.Text = ""

        LNrsMatNat.Text = ""
        LFechaMatNat.Text = ""
        LFechaDesNat.Text = ""

        LNrsMatNat.Text = ""
        LNrsDesNat.Text = ""

        Return True

    End Function

    ''' <summary>
    ''' Queries non-cancelled lots matching all four values, each quoted through Db.ToSql, sorted
    ''' newest first by FechaCrea; only the first row is wrapped as a lot row, so with several
    ''' matches the most recently created one wins. Returns Nothing when no table or no rows come
    ''' back.
    ''' </summary>
    Private Function BuscarLoteNat(codArtFinal As String, linea As String, op As String, ot As String) As IRow
        Dim sql As String

        sql = ""
        sql += "SELECT * FROM P_Lotes WITH(NOLOCK)" & vbNewLine
        sql += "WHERE FechaAnulacion IS NULL"
        sql += $"  AND CodArtFinal = {_StrP.Db.ToSql(codArtFinal)}"
        sql += $"  AND LineaProduccion = {_StrP.Db.ToSql(linea)}"
        sql += $"  AND OrdenProd = {_StrP.Db.ToSql(op)}"
        sql += $"  AND OrdenTrabajo = {_StrP.Db.ToSql(ot)}"
        sql += "ORDER BY FechaCrea DESC"

        'Buscamos el último registro
        Dim dt = _StrP.Db.GetDataTable(sql)

        If dt Is Nothing OrElse dt.Rows.Count = 0 Then
            Return Nothing
        End If

        Dim row = _StrP.Core.Empresa.Produccion.Lotes.GetRow(dt.Rows(0), False)

        Return row

    End Function

    ''' <summary>
    ''' Builds the traceability data from the final article and its Halal field, asks the lot
    ''' service to generate a lot for the line and orders, and on success shows the returned lot id
    ''' as destination through ColocaLoteDestinoNat.
    ''' </summary>
    Private Function CrearLoteNat(codArtFinal As String, linea As String, op As String, ot As String) As Boolean
        Dim datosTraza As DatosTrazabilidad

        datosTraza = New DatosTrazabilidad With {
            .CodArtFinal = codArtFinal,
            .Halal = _StrP.Core.Empresa.Articulos.ValorCampo(Of Boolean)(codArtFinal, "Halal")
            }

        Dim lote As String = ""
        Dim idLote As Integer = 0

        If _StrP.Core.Empresa.Produccion.Lotes.GenerarNuevoLote(_StrP.Core.Proceso, "", linea, datosTraza, op, ot, "", lote, idLote) Then
            ColocaLoteDestinoNat(idLote)
            Return True
        Else
            _StrP.Core.Utilidades.W_Ko("No se ha podido generar el lote")
            Return False
        End If

    End Function

    ''' <summary>
    ''' Routes a scanned reading and returns False only when an exception is caught; every handled
    ''' case, including rejections shown on screen, returns True.
    ''' </summary>
    Private Function ProcesarIdNat(id As String) As Boolean
        Dim dt As DataTable
        Dim codPack As String
        Dim sql As String

        Try
            If String.IsNullOrWhiteSpace(id) Then
                DarMensaje("LECTURA VACÍA")
                Return True
            End If

            ' Readings longer than three characters that start with L- select a production line by
            ' checking the button BotonLinea returns for them, if any.
            If id.Length > 3 AndAlso id.Substring(0, 2).ToUpper = "L-" Then
                codPack = id
                codPack.GetFirstValue("-")
                'Sustituyendo la Línea. Simulamos un clic en el botón Cod 
                Dim beLinea = BotonLinea(codPack)
                If beLinea IsNot Nothing Then beLinea.Checked = True
                Return True
            End If

            ' Select Case True takes the first true branch, so a missing line blocks every element
            ' reading before its length is examined.
            Select Case True
                Case String.IsNullOrWhiteSpace(LLineaActual.Text)
                    LInfoOKNat.Visible = True
                    LInfoOKNat.ForeColor = Color.White
                    LInfoOKNat.BackColor = Color.Red
                    LInfoOKNat.Text = "** NO HA INDICADO LA LINEA **"
                    Return True

                Case id.Length > 4
                    Select Case id.Length
                        ' Thirteen-character readings are element ids and go straight to
                        ' ColocaIdNat.
                        Case 13
                            ColocaIdNat(id)

                        Case 18
                            'CODIGO PACK
                            'Tina
                            sql = String.Format("SELECT P.Id,P.Destino,P.PESO_BRUTO-P.TARA Neto,P.COD_ARTICULO Codigo,A.Nombre,P.Lote2 Lote,P.FECHA_ENTRADA FechaTransformacion,P.TipoRegistro FROM {{0}} P JOIN ARTICULOS A ON A.COD_ARTICULO=P.COD_ARTICULO WHERE P.COD_PALET={0}", id.SQL_EntreComillas)

                            ' The first String.Format quotes the id into the WHERE clause and
                            ' turns {{0}} into {0}, leaving a table placeholder that each later
                            ' Format fills with ELEM_RECEPCION or ELEM_AUX for the UNION.
                            Dim s = ""
                            s &= String.Format(sql, "ELEM_RECEPCION") & vbNewLine
                            s &= "UNION" & vbNewLine
                            s &= String.Format(sql, "ELEM_AUX") & vbNewLine
                            s &= "ORDER BY P.Destino"

                            dt = _StrP.Core.Db.GetDataTable(s)

                            ' A pack that resolves to exactly one weighing is reprocessed with
                            ' that weighing's ID; several rows are rejected, and zero rows fall
                            ' through to the timer with nothing shown.
                            If dt IsNot Nothing AndAlso dt.Rows.Count > 0 Then
                                If dt.Rows.Count = 1 Then
                                    Return ProcesarIdNat(_StrP.Db.GetValue_s(dt.Rows(0)("ID")))
                                Else
                                    LInfoOKNat.Visible = True
                                    LInfoOKNat.ForeColor = Color.White
                                    LInfoOKNat.BackColor = Color.Red
                                    LInfoOKNat.Text = "** PESAJE MULTIREGISTRO. DEBE SER UNA TINA **"
                                    Return True
                                End If
                            End If


                        Case Else
                            ' A 20-character reading starting with 00 loses that prefix, so 00
                            ' plus 18 characters becomes an 18-character pack code and is
                            ' reprocessed; other lengths above four only reach the timer.
                            If id.Substring(0, 2) = "00" AndAlso id.Length = 20 Then
                                Return ProcesarIdNat(id.Substring(2))
                            End If

                    End Select

                ' Readings of four characters or fewer are reported as an error.
                Case Else
                    LInfoOKNat.Visible = True
                    LInfoOKNat.ForeColor = Color.White
                    LInfoOKNat.BackColor = Color.Red
                    LInfoOKNat.Text = "** Error **"

            End Select

            ' Reached by every branch that did not return early; starts TimerOK with a one-second
            ' interval.
            TimerOK.Interval = 1000
            TimerOK.Start()
            Return True

        Catch ex As Exception
            MostrarError(ex)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Records the Nat and Esp weighings shown in the labels as entries into the lot held in
    ''' _rowLote on the current line, inside one transaction so that both succeed or neither does;
    ''' _rowLote must already be set, since its Id is read before the Try.
    ''' </summary>
    Private Function ProcesarEntradasNat() As Boolean
        Dim idNat As String
        Dim idEsp As String
        Dim linea As String
        Dim idLote As Integer
        idNat = LIdNat.Text
        idEsp = LIdEsp.Text
        idLote = _rowLote.Id
        linea = LLineaActual.Text

        Try

            _StrP.Core.Db.TransactionBegin()

            If Not _StrP.Core.Empresa.Produccion.Elem(idNat).EntradaEnTransformacion(idNat, idLote, linea) Then
                _StrP.Core.Db.TransactionRollback()
                Return False
            End If

            If Not _StrP.Core.Empresa.Produccion.Elem(idEsp).EntradaEnTransformacion(idEsp, idLote, linea) Then
                _StrP.Core.Db.TransactionRollback()
                Return False
            End If

            _StrP.Core.Db.TransactionCommit()

        Catch ex As Exception
            ' Rolls back only if the transaction is still open, then rethrows so the caller
            ' handles the exception.
            If _StrP.Core.Db.TransactionOpened Then _StrP.Core.Db.TransactionRollback()
            Throw ex
        End Try

        Return True

    End Function

    ''' <summary>
    ''' Validates lot, formula and the scanned weighing in that order, stopping at the first
    ''' failure, then records the entry into the lot without a line argument and confirms on screen;
    ''' a failed entry returns False with no message from here.
    ''' </summary>
    Private Function ProcesarOtrasEntradas(lectura As String) As Boolean

        If Not ValidarLoteNat() Then Return False

        ' Runs before ValidarOtrasEntradasNat, which checks the weighing's article against
        ' _formulaStructure.
        If Not ValidarFormulaNat() Then Return False

        If Not ValidarOtrasEntradasNat(lectura) Then Return False

        'Procesamos la entrada

        Dim idLote As Integer = _rowLote.Id

        If _StrP.Core.Empresa.Produccion.Elem(lectura).EntradaEnTransformacion(lectura, idLote) Then
            _StrP.Core.Utilidades.W_Ok("ENTRADA REGISTRADA")
            Return True
        End If

        Return False

    End Function

End Class

' Turns what the operator keys in about a supplier document into a call to NXE.Procesar, and
' handles the entry boxes that feed it. The entry handlers fill header labels, turn a typed total
' into the first grid row's price, or copy the lines of the supplier's latest invoice into the
' grid. Procesar then packs the labels and grid rows into parallel arrays for NXE.Procesar. On
' success it logs the document in LvLog, shows the returned numbers and clears the form for the
' next one. LanzaTimer is shared by several TextChanged handlers: each change restarts Timer1, but
' only while the edited box is light green.
Option Explicit On

Imports SW.Util

Imports StrA3
Imports StrControles
Imports DorriTix
Imports StrOffice
Imports StrVoz
Imports DxFW
Imports DxFW.Editors

Imports DevExpress.XtraEditors

Imports System.Data.OleDb
Imports StrExtensiones
Imports VALRITO.Data
Imports VALRITO

Imports SL.Datos
Imports SL.Sistema

Partial Public Class FrmDoc
    Inherits System.Windows.Forms.Form

    Private Function Procesar() As Boolean
        Try
            ' The button's Enabled state acts as the gate, so a call from a shortcut or the timer
            ' does nothing while the form is not ready to post.
            If Not BProcesar.Enabled Then Return False
            Dim dTotal As Double = LTotal.Text.A_Double(False)
            Dim dBase As Double = LBase.Text.A_Double(False)
            Dim dIVA As Double = LIva.Text.A_Double(False)
            Dim sTipIvaDoc As String = LTipIva.Text
            Dim sTipoDoc As String
            ' The menu checks are tested in a fixed order, so if more than one is checked, albarán
            ' wins over factura and factura wins over oferta.
            If ALBARANMenuItem.Checked Then
                sTipoDoc = "AC"
            ElseIf FACTURAMenuItem.Checked Then
                sTipoDoc = "FC"
            ElseIf OfertaMenuItem.Checked Then
                sTipoDoc = "OC"

            Else
                MsgBox("Marque el tipo de documento")
                Return False
            End If

            'Capturamos las líneas añadidas en el Grid
            Dim iNumLinAux As Integer = StrGrLineas.StrGr.RowCount
            ' VB array bounds are upper limits, so each array has RowCount+1 slots. Slot 0 stays
            ' unused and line i is stored at index i, read from grid row i-1.
            Dim sArticulo(iNumLinAux) As String
            Dim sCuenta(iNumLinAux) As String
            Dim dCantidad(iNumLinAux) As Double
            Dim dPrecio(iNumLinAux) As Double
            Dim dDto1(iNumLinAux) As Double
            Dim dDto2(iNumLinAux) As Double
            Dim dDto3(iNumLinAux) As Double
            Dim dDto4(iNumLinAux) As Double
            Dim sTipIva(iNumLinAux) As String

            'Controlamos si se ha quedado una linea vacia
            If StrGrLineas.StrGr.Rows(iNumLinAux - 1).IsNewRow Then
                ' The grid's trailing new row is dropped only when its amount is 0. A new row that
                ' already holds an amount is still sent as a line.
                If StrGrLineas.StrGr.ValorD(_ColImporte, iNumLinAux - 1) = 0 Then
                    iNumLinAux = iNumLinAux - 1
                End If
            End If

            If iNumLinAux = 0 Then
                DarMensaje("¿Líneas?")
                Return False
            End If

            ' Empty cells become "" for text columns. Numeric columns go through ValorD, so the
            ' arrays never hold Nothing for the lines passed on.
            For i As Integer = 1 To iNumLinAux
                If StrGrLineas.StrGr.Item(_ColCodigo, i - 1).Value Is Nothing Then
                    sArticulo(i) = ""
                Else
                    sArticulo(i) = StrGrLineas.StrGr.Item(_ColCodigo, i - 1).Value.ToString
                End If
                If StrGrLineas.StrGr.Item(_ColCuenta, i - 1).Value Is Nothing Then
                    sCuenta(i) = ""
                Else
                    sCuenta(i) = StrGrLineas.StrGr.Item(_ColCuenta, i - 1).Value.ToString
                End If
                dCantidad(i) = StrGrLineas.StrGr.ValorD(_ColCantidad, i - 1)
                dPrecio(i) = StrGrLineas.StrGr.ValorD(_ColPrecio, i - 1)
                dDto1(i) = StrGrLineas.StrGr.ValorD(_ColDto1, i - 1)
                dDto2(i) = StrGrLineas.StrGr.ValorD(_ColDto2, i - 1)
                dDto3(i) = StrGrLineas.StrGr.ValorD(_ColDto3, i - 1)
                dDto4(i) = StrGrLineas.StrGr.ValorD(_ColDto4, i - 1)
                If StrGrLineas.StrGr.Item(_ColTipIva, i - 1).Value Is Nothing Then
                    sTipIva(i) = ""
                Else
                    sTipIva(i) = StrGrLineas.StrGr.Item(_ColTipIva, i - 1).Value.ToString
                End If
            Next

            Dim bEnviaEMail As Boolean = False
            If LEnviar.Text = "SI" Then bEnviaEMail = True

            ' These locals are filled by NXE.Procesar. iNumero = Nothing simply gives 0 until the
            ' call writes it.
            Dim sSerie As String = ""
            Dim iNumero As Integer = Nothing
            Dim idDoc As Long
            Dim iNumInterno As Integer
            Dim dTotalDoc As Double

            ' The generic field arrays stay Nothing when there are no observations and the generic
            ' panel is hidden. Slot 0 is reserved for OBSERVACIONES.
            Dim sCamposGenericos() As String = Nothing
            Dim sValoresGenericos() As String = Nothing
            If TObservaciones.Text <> "" Then
                ReDim sCamposGenericos(0)
                ReDim sValoresGenericos(0)
                sCamposGenericos(0) = "OBSERVACIONES"
                sValoresGenericos(0) = TObservaciones.Text
            End If

            'Si procede modificamos las observaciones
            If PanelGenerico.Visible Then
                'CABECPRO
                ReDim Preserve sCamposGenericos(4)
                ' ReDim Preserve grows the arrays to five slots while keeping slot 0. Slots whose
                ' box is empty stay Nothing in both arrays, so names and values remain paired by
                ' index.
                ReDim Preserve sValoresGenericos(4)
                If TGenericoCif.Text <> "" Then
                    sCamposGenericos(1) = "NIFPRO"
                    sValoresGenericos(1) = TGenericoCif.Text
                End If
                If TGenericoNombre.Text <> "" Then
                    sCamposGenericos(2) = "NOMPRO"
                    sValoresGenericos(2) = TGenericoNombre.Text
                    ' The same name is sent under both NOMPRO and RAZON.
                    sCamposGenericos(3) = "RAZON"
                    sValoresGenericos(3) = TGenericoNombre.Text
                End If
                If TGenericoCodPostal.Text <> "" Then
                    sCamposGenericos(4) = "DTOPRO"
                    sValoresGenericos(4) = TGenericoCodPostal.Text
                End If
            End If

            ' idDoc, iNumInterno, sSerie, iNumero and dTotalDoc are the values read back after the
            ' call for the log and the result labels. iNumLinAux tells the callee how many 1-based
            ' slots are filled.
            Dim bOK As Boolean = NXE.Procesar("-", sTipoDoc, LFecha.Text, LReferencia.Text, LProveedor.Text,
                                            dTotal, iNumLinAux, sArticulo, sCuenta, dCantidad, dPrecio, dDto1, dDto2, dDto3, dDto4,
                                            sTipIva, CodigoFormaPago, CodigoDocPago, CodigoBanco, LFechaPago.Text,
                                            bEnviaEMail, sCamposGenericos, sValoresGenericos, idDoc, iNumInterno,
                                            sSerie, iNumero, dTotalDoc, 0)

            If bOK Then

                ' The subitem order fixes which log column each value lands in: timestamp, active
                ' company, id, internal number, type, reference, date, supplier code and name,
                ' base, VAT and total.
                Dim itmx As New ListViewItem(Format(Now, "dd/MM/yyyy HH:mm:ss"))
                itmx.SubItems.Add(NXE.StrNax.StrActiveX.EmpresaActiva)
                itmx.SubItems.Add(idDoc.ToString)
                itmx.SubItems.Add(iNumInterno.ToString)
                itmx.SubItems.Add(sTipoDoc)
                itmx.SubItems.Add(Me.LReferencia.Text)
                itmx.SubItems.Add(Me.LFecha.Text)
                itmx.SubItems.Add(Me.LProveedor.Text)
                itmx.SubItems.Add(Me.LProveedorNombre.Text)
                itmx.SubItems.Add(Me.LBase.Text)
                itmx.SubItems.Add(Me.LIva.Text)
                itmx.SubItems.Add(Me.LTotal.Text)
                LvLog.Items.Add(itmx)

                ' Clearing the entry boxes fires their TextChanged handlers again. For example, an
                ' empty TTotal leaves IsNumeric false and blanks LTotal.
                TFecha.Text = ""

                'Si se generó un sólo proveedor en subcuenta dejamos los campos en blanco y destruidos
                PanelGenerico.Visible = False
                TGenericoCif.Text = ""
                TGenericoNombre.Text = ""
                TGenericoCodPostal.Text = ""

                LEnviar.Text = ""
                TProveedor.Text = ""
                TReferencia.Text = ""
                LBase.Text = ""
                LIva.Text = ""
                TTotal.Text = ""
                LTotal.Text = ""
                LTipIva.Text = ""
                LPorcIva.Text = ""

                ' Setting LIdNexus runs LIdNexus_TextChanged, which enables BAbrirDoc when the
                ' returned id is not zero.
                LIdNexus.Text = idDoc.ToString
                LNumInterno.Text = iNumInterno.ToString

                LSerie.Text = sSerie
                LNumero.Text = iNumero.ToString
                LTotalDoc.Text = Format(dTotalDoc, "#,###,##0.00")
                LTipoDoc.Text = sTipoDoc

                TFechaPago.Text = ""

                TObservaciones.Text = ""

                LCantidad.Text = ""
                LPrecio.Text = ""
                LNomArt.Text = ""

                TS_Ultimo.Visible = True

                'Limpiamos la grid
                StrGrLineas.StrGr.Rows.Clear()

                'Ocultamos los descuentos
                StrGrLineas.StrGr.Columns(_ColDto4).Visible = False
                StrGrLineas.StrGr.Columns(_ColDto3).Visible = False
                StrGrLineas.StrGr.Columns(_ColDto2).Visible = False
                StrGrLineas.StrGr.Columns(_ColDto1).Visible = False

                'Nos colocamos en el proveedor
                TProveedor.Focus()

                ' At most one follow-up action runs, picked by the first checked option.
                If AbrirEnNexusMenuItem.Checked Then
                    AbrirUltimoDocumento()
                ElseIf VerAsientoMenuItem.Checked Then
                    VerAsiento()
                ElseIf VerCarteraMenuItem.Checked Then
                    VerCartera()
                End If

            Else
                ' On a False return nothing is cleared, so the operator can correct the data and
                ' post again.
                DarMensaje("Error procesando")
            End If
        Catch ex As Exception
            MostrarError(ex, "")
        End Try
    End Function

    ''' <summary>
    ''' Shared key handler for the entry boxes; every branch casts sender to TextBox. Exceptions are
    ''' swallowed, so a failed lookup leaves the box unchanged.
    ''' </summary>
    Private Sub Casilla_KeyDown(sender As Object, e As KeyEventArgs)
        Try


            Select Case e.KeyCode
                Case Keys.Escape
                    CType(sender, TextBox).Text = ""

                Case Keys.Enter
                    With CType(sender, TextBox)
                        ' Enter moves on with a Tab only when the box is light green or at the
                        ' default window colour. Any other colour keeps the focus and selects the
                        ' text for retyping.
                        If .BackColor = Color.LightGreen Or .BackColor = Color.FromKnownColor(KnownColor.Window) Then
                            SendKeys.Send(ChrW(Keys.Tab))
                        Else
                            .SelectAll()
                        End If
                    End With
                Case Keys.F12

                    ' F12 lookups need NXE. Each box name gets its own action: the supplier picker
                    ' for TProveedor and the calendar for the dates. TReferencia and TTotal
                    ' deliberately do nothing.
                    If NXE Is Nothing Then Exit Sub
                    Select Case CType(sender, TextBox).Name
                        Case "TProveedor"
                            Dim sSele As String = StrA3.CnxNax.DB_SeleccionarProveedor(NXE.DbEmpresa, TProveedor.Text, False)
                            If sSele <> "" Then
                                TProveedor.Text = sSele
                            End If
                        Case "TFecha"
                            MostrarCalendario(TFecha, "")
                        Case "TReferencia"
                        Case "TTotal"
                        Case "TFechaPago"
                            MostrarCalendario(TFechaPago, "")
                        Case Else
                            ' An unexpected box name is shown in a message box, which makes a box
                            ' wired to this handler without a case easy to spot.
                            MsgBox(CType(sender, TextBox).Name)
                    End Select
            End Select

        Catch ex As Exception
        End Try
    End Sub

    Private Sub TFecha_KeyDown(sender As Object, e As KeyEventArgs) Handles TFecha.KeyDown
        InputText.UseArrowsForDates(DirectCast(sender, TextBox), e.KeyCode)
    End Sub

    Private Sub TFecha_TextChanged(sender As Object, e As EventArgs) Handles TFecha.TextChanged
        ' Validation updates LFecha first, and the VAT type and document check run afterwards with
        ' the new date.
        Control_.ValidateDate(TFecha, LFecha, "d", False, Nothing, Nothing)
        LanzaTimer(TFecha)
        ColocaTipIva(LTipIva.Text)
        ComprobarDocumento()
    End Sub

    Private Sub TReferencia_TextChanged(sender As Object, e As EventArgs) Handles TReferencia.TextChanged
        ComprobarReferencia()
        LanzaTimer(TReferencia)
    End Sub

    Private Sub TProveedor_Gotfocus(sender As Object, e As EventArgs) Handles TProveedor.GotFocus
        Try
            ' The grammar is switched both on GotFocus and on Enter, so either focus event is
            ' enough to trigger it.
            CambiaGramatica()

        Catch ex As Exception

        End Try
    End Sub

    Private Sub TProveedor_Enter(sender As Object, e As EventArgs) Handles TProveedor.Enter
        Try
            CambiaGramatica()
            CType(sender, TextBox).SelectAll()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub TTotal_Enter(sender As Object, e As EventArgs) Handles TTotal.Enter
        Try
            ' The hint labels appear only when the total is still empty and the document cannot be
            ' posted yet.
            If TTotal.Text = "" And BProcesar.Enabled = False Then
                LTotal.Text = ""
                LInfoT1.Visible = True
                LInfoT2.Visible = True
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Casilla_KeyPress(sender As Object, e As KeyPressEventArgs)
        Try
            ' Enter is marked handled here because KeyDown already acts on it. The key press then
            ' reaches no box.
            If e.KeyChar = Convert.ToChar(Keys.Enter) Then
                e.Handled = True
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub TProveedor_TextChanged(sender As Object, e As EventArgs) Handles TProveedor.TextChanged
        ComprobarProveedor("")
        LanzaTimer(TProveedor)
    End Sub

    ''' <summary>
    ''' Every call stops Timer1, so each keystroke restarts the countdown from zero. For example,
    ''' typing in a red box after a green one cancels the pending tick.
    ''' </summary>
    Private Function LanzaTimer(ByRef Casilla As TextBox) As Boolean
        Try
            Timer1.Stop()
            If Casilla.BackColor = Color.LightGreen Then
                If _ActivarTimer Then
                    Timer1.Start()
                End If
            End If
        Catch ex As Exception
            MostrarError(ex, "")
        End Try
    End Function

    Private Sub LTipIva_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles LTipIva.TextChanged
        Try
            Select Case LTipIva.Text
                ' ".." and "" both count as no VAT type, which clears the percentage without a
                ' database query.
                Case "..", ""
                    LPorcIva.Text = ""
                    Exit Sub
            End Select
            ' The percentage is read for the active company and shown with a trailing "%".
            LPorcIva.Text = NXE.StrNax.DB_IvaDimePorcentaje(NXE.DbEmpresa, LTipIva.Text).ToString & "%"
        Catch ex As Exception
            MostrarError(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Grid rows are filled from the supplier's most recent invoice, the one with the newest FECHA
    ''' in CABEFACC. Rows are only added, so any previous content is cleared first. It returns True
    ''' even when the invoice has no lines.
    ''' </summary>
    Private Function PonLineasUltimoDoc() As Boolean
        Try
            If ALBARANMenuItem.Checked Then
                MsgBox("No disponible en albaranes")
                Return False
            End If
            StrGrLineas.StrGr.Rows.Clear()

            Dim IdUlt As Double = 0

            Dim strCodpro As String = LProveedor.Text

            Dim sSQL As String = "SELECT IDFACC FROM CABEFACC WHERE CODPRO=" & NXE.DbEmpresa.ToSql(strCodpro)
            sSQL = sSQL & " ORDER BY FECHA DESC"
            ' Only the first value of the result is used, which is the newest invoice's IDFACC
            ' because of the ORDER BY. An id of 0 skips the line query.
            Dim Valores() As Object = NXE.DbEmpresa.GetQueryValues(sSQL)
            If Not Valores Is Nothing Then
                IdUlt = NXE.DbEmpresa.GetValue_Double(Valores(0))
                If IdUlt <> 0 Then

                    sSQL = "SELECT CODART,DESCLIN,UNIDADES,PRECIO,DESC1,DESC2,DESC3,DESC4,TIPIVA FROM LINEFACT WHERE IDFACC=" & NXE.DbEmpresa.ToSql(IdUlt)
                    sSQL = sSQL & " ORDER BY NUMLINFAC"
                    ' Lines come ordered by NUMLINFAC, so grid row n holds line n+1 of that
                    ' invoice. Only CODART (dr(0)) and PRECIO (dr(3)) are copied.
                    Dim tb As DataTable = NXE.DbEmpresa.GetDataTable(sSQL, "Table", DataTableMethods.DataReader, CommandBehavior.CloseConnection)
                    If tb Is Nothing OrElse tb.Rows.Count = 0 Then
                    Else

                        Dim dr As DataRow
                        Dim iLin As Integer = 0
                        For Each dr In tb.Rows

                            ' Rows are added until the grid has iLin+2 rows: the row being filled
                            ' plus one more below it. The loop cap of 1000 bounds the work.
                            For x As Integer = 0 To 1000
                                If StrGrLineas.StrGr.Rows.Count < (iLin + 2) Then
                                    StrGrLineas.StrGr.Rows.Add()
                                Else
                                    Exit For
                                End If
                            Next x

                            Dim dPrecio As Double
                            StrGrLineas.StrGr.Item(_ColCodigo, iLin).Value = dr(0).ToString
                            ' The price is read after the code is written. The stored PRECIO is
                            ' put in only when that cell still reads 0.
                            dPrecio = StrGrLineas.ValorD(_ColPrecio, iLin)
                            If dPrecio = 0 Then StrGrLineas.StrGr.Item(_ColPrecio, iLin).Value = NXE.DbEmpresa.GetValue_Double(dr(3))

                            iLin = iLin + 1
                        Next
                    End If
                End If
            End If
            Return True

        Catch ex As Exception
            MostrarError(ex, "")
        End Try
    End Function
    ''' <summary>
    ''' The string is cleaned in place through ByRef; callers read the normalised string instead of
    ''' the return value. It returns 0 when the result is not numeric.
    ''' </summary>
    Private Function InterpretaNumero(ByRef sNumero As String) As Double
        Try
            sNumero = sNumero.ToUpper
            sNumero = sNumero.Replace("·", ".")
            sNumero = sNumero.Replace(";", ",")
            ' A letter O becomes the digit zero. "EUR" is turned into the euro sign before single
            ' E and C are, so the whole word ends up as one sign, which VCad then handles.
            sNumero = sNumero.Replace("O", "0")
            sNumero = sNumero.Replace(" ", "")
            sNumero = sNumero.Replace("EUR", "€")
            sNumero = sNumero.Replace("E", "€")
            sNumero = sNumero.Replace("C", "€")
            sNumero = VCad(sNumero, "€")

            Dim iPos1, iPos2 As Integer
            iPos1 = InStr(sNumero, ".")
            iPos2 = InStr(sNumero, ",")
            Dim bEsCambiado As Boolean = False
            ' The separators are swapped when they disagree with SL.Sistema.SeparadorDecimal. With
            ' "," as the decimal separator, "1,234.56" has the comma first and becomes "1.234,56",
            ' while "1.234,56" stays as it is.
            If iPos1 > 0 And iPos2 > 0 Then
                Select Case SL.Sistema.SeparadorDecimal
                    Case ","
                        If iPos2 < iPos1 Then bEsCambiado = True
                    Case "."
                        If iPos1 < iPos2 Then bEsCambiado = True
                End Select
            Else
                Select Case SL.Sistema.SeparadorDecimal
                    Case ","
                        ' With only one separator present, it is taken as decimal. For example,
                        ' "12.5" with a "," decimal setting becomes "12,5".
                        If iPos2 = 0 And iPos1 <> 0 Then bEsCambiado = True
                    Case "."
                        If iPos1 = 0 And iPos2 <> 0 Then bEsCambiado = True
                End Select

            End If
            If bEsCambiado Then
                ' "~~~" holds the dots while the commas turn into dots, so the two separators
                ' exchange places without colliding.
                sNumero = sNumero.Replace(".", "~~~")
                sNumero = sNumero.Replace(",", ".")
                sNumero = sNumero.Replace("~~~", ",")
            End If
            If IsNumeric(sNumero) Then
                Return CDbl(sNumero)
            End If
        Catch ex As Exception
            MostrarError(ex, "")
        End Try
    End Function

    ''' <summary>
    ''' TTotal is cleared and the caret is put in the search column of row 0, so the operator types
    ''' lines instead of a single total. The inner Try covers a grid with no rows.
    ''' </summary>
    Private Function DefinirLineas() As Boolean
        Try
            TTotal.Text = ""

            StrGrLineas.Focus()

            Try
                StrGrLineas.StrGr.CurrentCell = StrGrLineas.StrGr.Item(_ColBuscar, 0)

            Catch ex As Exception

            End Try
            Return True

        Catch ex As Exception

        End Try
    End Function

    Private Sub TTotal_KeyDown(sender As Object, e As KeyEventArgs) Handles TTotal.KeyDown
        Try
            ' Enter in an empty total box switches to line entry, the same as typing "L".
            If Me.TTotal.Text = "" Then 'Si no hay texto
                If e.KeyCode = Keys.Enter Then 'Si pulsamos INTRO
                    DefinirLineas()

                End If
            End If

        Catch ex As Exception

        End Try
    End Sub
    Private Sub TTotal_Leave(sender As Object, e As EventArgs) Handles TTotal.Leave
        Try
            LInfoT1.Visible = False
            LInfoT2.Visible = False
        Catch ex As Exception
        End Try
    End Sub
    Private Sub TTotal_TextChanged(sender As Object, e As EventArgs) Handles TTotal.TextChanged
        Try
            ' No total is computed until a supplier code has been resolved into LProveedor.
            If LProveedor.Text = "" Then
                LTotal.Text = ""
                Exit Sub
            End If
            If TTotal.Text <> "" Then
                LInfoT1.Visible = False
                LInfoT2.Visible = False
            End If
            Select Case TTotal.Text.ToUpper
                Case "L"
                    DefinirLineas()
                    Exit Sub
                Case "U"
                    ' "U" clears TTotal first. That re-enters this handler with empty text, which
                    ' only blanks LTotal, before the last invoice's lines are loaded.
                    TTotal.Text = ""
                    PonLineasUltimoDoc()
                    StrGrLineas.Focus()
                    Try
                        StrGrLineas.StrGr.CurrentCell = StrGrLineas.StrGr.Item(_ColCantidad, 0)
                    Catch ex As Exception
                    End Try

                    Exit Sub
            End Select
            Dim sNumero As String = Me.TTotal.Text
            ' The cleaned text is taken from sNumero, not from the return value, and is checked
            ' again with IsNumeric.
            InterpretaNumero(sNumero)
            If IsNumeric(sNumero) Then
                Dim dTotal As Double = sNumero.A_Double(False)
                LTotal.Text = Format(dTotal, "#,###,###,##0.00####")
                Dim dIVA As Double
                Dim dDto1 As Double
                Dim dDto2 As Double
                Dim dDto3 As Double
                Dim dDto4 As Double

                Dim sDato As String
                If StrGrLineas.StrGr.RowCount > 0 Then

                    dIVA = 0
                    dDto1 = 0
                    dDto2 = 0
                    dDto3 = 0
                    dDto4 = 0


                    ' The VAT percentage and the four discounts come from grid row 0 only. When
                    ' that row has no VAT percentage, all of them count as 0.
                    If StrGrLineas.StrGr.Rows(0).Cells(_ColPorcIva).Value Is Nothing Then
                    Else
                        sDato = StrGrLineas.StrGr.Rows(0).Cells(_ColPorcIva).Value.ToString
                        dIVA = sDato.A_Double(False)
                        sDato = StrGrLineas.StrGr.Rows(0).Cells(_ColDto1).Value.ToString
                        dDto1 = sDato.A_Double(False)
                        sDato = StrGrLineas.StrGr.Rows(0).Cells(_ColDto2).Value.ToString
                        dDto2 = sDato.A_Double(False)
                        sDato = StrGrLineas.StrGr.Rows(0).Cells(_ColDto3).Value.ToString
                        dDto3 = sDato.A_Double(False)
                        sDato = StrGrLineas.StrGr.Rows(0).Cells(_ColDto4).Value.ToString
                        dDto4 = sDato.A_Double(False)
                    End If

                    Dim dPrecio As Double
                    ' The net price is the total without VAT, rounded to two decimals. For
                    ' example, 121 at 21% gives 100.00.
                    dPrecio = (dTotal / (1 + (dIVA / 100)))
                    dPrecio = Format(dPrecio, "0.00").A_Double(False)

                    Dim dBasePrecio As Double = dPrecio
                    ' Each non-zero discount is undone, going from the fourth back to the first,
                    ' to find the price before discounts. For example, 100.00 with a first
                    ' discount of 10 gives 111.11. Only the columns of non-zero discounts are
                    ' shown.
                    If dDto4 = 0 Then
                        StrGrLineas.StrGr.Columns(_ColDto4).Visible = False
                    Else
                        dBasePrecio = dBasePrecio / (1 - (dDto4 / 100))
                        StrGrLineas.StrGr.Columns(_ColDto4).Visible = True
                    End If
                    If dDto3 = 0 Then
                        StrGrLineas.StrGr.Columns(_ColDto3).Visible = False
                    Else
                        dBasePrecio = dBasePrecio / (1 - (dDto3 / 100))
                        StrGrLineas.StrGr.Columns(_ColDto3).Visible = True
                    End If
                    If dDto2 = 0 Then
                        StrGrLineas.StrGr.Columns(_ColDto2).Visible = False
                    Else
                        dBasePrecio = dBasePrecio / (1 - (dDto2 / 100))
                        StrGrLineas.StrGr.Columns(_ColDto2).Visible = True
                    End If
                    If dDto1 = 0 Then
                        StrGrLineas.StrGr.Columns(_ColDto1).Visible = False
                    Else
                        dBasePrecio = dBasePrecio / (1 - (dDto1 / 100))
                        StrGrLineas.StrGr.Columns(_ColDto1).Visible = True
                    End If

                    ' The base column is shown only when at least one discount applies, so a gross
                    ' price and a base differ.
                    If dDto1 = 0 And dDto2 = 0 And dDto3 = 0 And dDto4 = 0 Then
                        StrGrLineas.StrGr.Columns(_ColBase).Visible = False
                    Else
                        StrGrLineas.StrGr.Columns(_ColBase).Visible = True
                    End If

                    dBasePrecio = Format(dBasePrecio, "0.00").A_Double(False)

                    ' The whole typed total becomes one line: the grossed-up price on row 0 with
                    ' quantity 1.
                    StrGrLineas.StrGr.Rows(0).Cells(_ColPrecio).Value = dBasePrecio
                    StrGrLineas.StrGr.Rows(0).Cells(_ColCantidad).Value = 1

                End If

            Else
                LTotal.Text = ""

            End If

            LanzaTimer(TTotal)
        Catch ex As Exception
            MostrarError(ex, "")
        End Try

    End Sub

    Private Sub LIdNexus_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles LIdNexus.TextChanged
        Try
            ' Any id that parses to a non-zero number enables the open button. An empty or
            ' non-numeric label gives 0 and disables it.
            Dim d As Double = LIdNexus.Text.A_Double(False)
            If d <> 0 Then
                BAbrirDoc.Enabled = True
            Else
                BAbrirDoc.Enabled = False
            End If
        Catch ex As Exception
            MostrarError(ex, "")
        End Try
    End Sub

End Class

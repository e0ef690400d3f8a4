' Manages the line grid and header fields of a document entry form. Column index fields map grid
' positions, and the grid handlers use them to show discount columns, clear cells or open pickers
' with F12. Header handlers color the total, fill generic supplier data from the latest header
' with a matching NIF, and set the payment/sending captions. For voice input, LVoz carries each
' spoken word, LVoz_TextChanged applies it to whichever header field has focus, and
' CambiaGramatica loads a word set suited to that field. The constructor stores the document and
' company objects and subscribes to company changes, which rebuild combos and enable the tab's
' controls only while a company is connected.
Imports StrA3

Imports VALRITO.Util
Imports System.Net.Mail
Imports System.Data.SqlClient
Imports StrExtensiones
Imports DorriTix
Imports VALRITO.Data
Imports VALRITO
Imports DxFW

Partial Public Class FrmDoc
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Every grid handler in this class addresses cells and columns through these positions, so
    ''' they have to agree with the column order of StrGrLineas.
    ''' </summary>
    Private _ColLinea As Integer = 0
    Private _ColBuscar As Integer = 1
    Private _ColCodigo As Integer = 2
    Private _ColNombre As Integer = 3
    Private _ColCuenta As Integer = 4
    Private _ColCantidad As Integer = 5
    Private _ColPrecio As Integer = 6
    Private _ColImporte As Integer = 7
    Private _ColDto1 As Integer = 8
    Private _ColDto2 As Integer = 9
    Private _ColDto3 As Integer = 10
    Private _ColDto4 As Integer = 11
    Private _ColBase As Integer = 12
    Private _ColTipIva As Integer = 13
    Private _ColPorcIva As Integer = 14
    Private _ColNumSerie As Integer = 15

    Private _ActivarTimer As Boolean = False

    'Requerido por el Diseñador de Windows Forms

    Private Sub StrGrLineas_Enter(sender As Object, e As EventArgs) Handles StrGrLineas.Enter
        Try
            ' Discount columns are revealed cumulatively, so a count of 2 shows Dto1 and Dto2 and
            ' leaves Dto3 and Dto4 as they were; this handler only turns columns on and never
            ' hides them.
            Dim d = NXE.NumeroDescuentos
            If d >= 1 Then StrGrLineas.StrGr.Columns(_ColDto1).Visible = True
            If d >= 2 Then StrGrLineas.StrGr.Columns(_ColDto2).Visible = True
            If d >= 3 Then StrGrLineas.StrGr.Columns(_ColDto3).Visible = True
            If d >= 4 Then StrGrLineas.StrGr.Columns(_ColDto4).Visible = True
        Catch ex As Exception
            SW.Util.MostrarError(ex, "")
        End Try
    End Sub


    Private Sub StrGrLineas_KeyDownGrid(sender As Object, e As KeyEventArgs) Handles StrGrLineas.KeyDownGrid
        Try
            ' Escape blanks the current cell only in the search, price and quantity columns; in
            ' any other column the key does nothing here.
            Select Case e.KeyCode
                Case Keys.Escape
                    Dim fil = StrGrLineas.StrGr.CurrentCell.RowIndex
                    Dim col = StrGrLineas.StrGr.CurrentCell.ColumnIndex
                    Select Case col
                        Case _ColBuscar, _ColPrecio, _ColCantidad
                            StrGrLineas.StrGr.Item(col, fil).Value = ""
                    End Select

                ' F12 opens an editor chosen by the current column; columns not listed ignore it.
                Case Keys.F12
                    Dim fil = StrGrLineas.StrGr.CurrentCell.RowIndex
                    Dim col = StrGrLineas.StrGr.CurrentCell.ColumnIndex
                    Select Case col
                        Case _ColTipIva
                            ' An empty selection means nothing was picked, so the cell keeps its
                            ' value.
                            Dim tip As String = CnxNax.DB_SeleccionarTipIva(NXE.DbEmpresa, "", False)
                            If tip <> "" Then StrGrLineas.StrGr.CurrentCell.Value = (tip)
                        Case _ColDto1, _ColDto2, _ColDto3, _ColDto4
                            Dim t As String = StrGrLineas.Texto(col, fil)
                            ' The current cell text seeds the prompt, and the value in t is
                            ' applied only when the prompt returns True.
                            If SW.Util.StrInputBox("Descuento:", t, True, False, "", False, False, False, False, False) Then
                                ' The implicit conversion to Double throws on non-numeric text,
                                ' and the outer Catch reports it without touching the cell.
                                Dim ds As Double = t
                                StrGrLineas.StrGr.CurrentCell.Value = (ds)
                            End If

                        Case _ColCuenta
                            Dim t As String = StrGrLineas.Texto(col, fil)

                            If SW.Util.StrInputBox("Cuenta:", t, False, False, "", False, False, False, False, False) Then
                                ' The typed account is written only if it exists in the company;
                                ' otherwise a message is shown and the cell keeps its old value.
                                If NXE.StrNax.CuentaExiste(t) Then
                                    StrGrLineas.StrGr.CurrentCell.Value = (t)
                                Else
                                    MsgBox("Cuenta no encontrada: " + t)
                                End If

                            End If

                        Case _ColNombre
                            Dim t As String = StrGrLineas.Texto(col, fil)
                            If SW.Util.StrInputBox("Concepto:", t, False, False, "", False, False, False, False, False) Then
                                ' An empty concept is ignored so the line never loses its
                                ' description through this prompt.
                                If t <> "" Then
                                    StrGrLineas.StrGr.CurrentCell.Value = (t)
                                End If
                            End If


                    End Select

            End Select
        Catch ex As Exception
            SW.Util.MostrarError(ex, "")
        End Try
    End Sub
    Private Sub StrGrLineas_Leave(sender As Object, e As EventArgs) Handles StrGrLineas.Leave
        Try
            ' The article name label is meant for the grid alone, so it is hidden once focus
            ' leaves.
            LNomArt.Visible = False
        Catch ex As Exception

        End Try
    End Sub

    Private Sub LEnviar_TextChanged(sender As Object, e As EventArgs) Handles LEnviar.TextChanged
        Try
            ' Comparison is case-insensitive through ToUpper; "si" or "SI" gives the sending
            ' caption, and any other text, including empty, gives the payment caption.
            Dim ult As String = LEnviar.Text.ToUpper
            Select Case ult
                Case "SI"
                    LLFechaPago.Text = "Fecha de envío"
                Case Else
                    LLFechaPago.Text = "Fecha de pago"
            End Select
        Catch ex As Exception

        End Try
    End Sub

    Private Sub StrGrLineas_RowEnter(sender As Object, e As DataGridViewCellEventArgs) Handles StrGrLineas.RowEnter
        Try
            ' Entering a row copies its name, quantity and price into the labels, so they follow
            ' the row the user is on.
            LNomArt.Text = StrGrLineas.Texto(_ColNombre, e.RowIndex)
            LCantidad.Text = StrGrLineas.Texto(_ColCantidad, e.RowIndex)

            LPrecio.Text = StrGrLineas.Texto(_ColPrecio, e.RowIndex)


        Catch ex As Exception
            SW.Util.MostrarError(ex, "")
        End Try
    End Sub

    Private Sub LTotal_TextChanged(sender As Object, e As EventArgs) Handles LTotal.TextChanged
        Try
            Try
                ' IsNumeric guards the CType conversion; for example "0" or "abc" turns the box
                ' salmon, while "150" turns it green.
                If IsNumeric(LTotal.Text) AndAlso CType(LTotal.Text, Double) <> 0 Then
                    TTotal.BackColor = Color.LightGreen
                Else
                    TTotal.BackColor = Color.LightSalmon
                End If
            Catch ex As Exception
                SW.Util.MostrarError(ex, "")

            End Try
        Finally
            ' Finally makes ComprobarDocumento run even when the coloring step fails.
            ComprobarDocumento()
        End Try

    End Sub

    Private Sub PedirDescripcionArticuloCeroMenuItem_Click(sender As Object, e As EventArgs) Handles PedirDescripcionArticuloCeroMenuItem.Click
        ' The menu item's check state is stored in the user settings.
        My.Settings.PedirDescripcionArticuloCero = PedirDescripcionArticuloCeroMenuItem.Checked
    End Sub

    Private Sub PictDoc_Click(sender As Object, e As EventArgs) Handles PictDoc.Click

    End Sub

    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        Try
            ' Each tick sends one Enter keystroke and then stops, so each start of Timer1 yields a
            ' single Enter; if Send throws, the timer keeps running and tries again on the next
            ' tick.
            SendKeys.Send("{ENTER}")
            Timer1.Stop()
        Catch ex As Exception

        End Try

    End Sub

    Public Sub New(d As __StrDocus, nxe_ As __NE)
        InitializeComponent()
        SW.Form.Posicion.GenerarEventosMantenerPosicion(Me)
        _d = d
        _nxe = nxe_
        ' From here on every company change reaches Empresa_Cambiada for as long as this form is
        ' subscribed.
        AddHandler Me._nxe.StrNax.StrActiveX.EmpresaCambiada, AddressOf Me.Empresa_Cambiada

    End Sub

    Private Sub Empresa_Cambiada(sender As Object, e As DorriTix.__PridaTec.EmpresaCambiadaEventArgs)
        Try
            TS_Ultimo.Visible = False
            RehacerCombos()
            ' Controls on the documents tab are enabled only while a company is connected, so no
            ' document can be entered without one.
            Dim Activo As Boolean = NXE.StrNax.StrActiveX.EmpresaConectada
            For Each c As Control In TabDocumentos.Controls
                c.Enabled = Activo
            Next


        Catch ex As Exception
            Alerts.Show(ex)
        End Try
    End Sub

    Private Sub LVoz_Click(sender As Object, e As EventArgs) Handles LVoz.Click
        Try


            ' The recognizer is created only once; later clicks do nothing while _Voz is set. LVoz
            ' is handed to it, and LVoz_TextChanged treats each new text there as a spoken word.
            If _Voz Is Nothing Then
                LVoz.Text = ""
                _Voz = New StrVoz.__StrVoz(LVoz)
                _Voz.Pausa_ms = 0
                _Voz.Iniciar(Nothing, False)
            End If

        Catch ex As Exception
            ' Clearing _Voz after a failure lets the next click try to start the recognizer again.
            _Voz = Nothing
            SW.Util.MostrarError(ex, "")
        End Try

    End Sub

    Private Sub LVoz_TextChanged(sender As Object, e As EventArgs) Handles LVoz.TextChanged
        Try
            Dim Actual As Control
            Dim Singular As String = LVoz.Text
            If Singular = "" Then Exit Sub

            ' A leading space marks text that has already been handled. Writing " " & word below
            ' raises TextChanged again, and that nested call stops at this check.
            If Singular.Substring(0, 1) = " " Then Exit Sub

            LVoz.Text = " " & Singular


            Dim SoloEmpezar As Boolean
            ' The supplier field takes each word as its whole value; the other fields append words
            ' to their text.
            If TProveedor.Focused Then
                SoloEmpezar = True
                Actual = TProveedor
            ElseIf TFecha.Focused Then
                Actual = TFecha
            ElseIf TReferencia.Focused Then
                Actual = TReferencia
            ElseIf TTotal.Focused Then
                Actual = TTotal
            ElseIf TFechaPago.Focused Then
                Actual = TFechaPago
            Else
                Exit Sub
            End If

            Select Case Singular.ToUpper
                Case ""
                    Exit Sub
                ' Writing "." re-enters this handler as a new word without a leading space, so it
                ' reaches Case Else and is appended. Saying "coma" in TTotal holding "12"
                ' therefore gives "12.", and "guion" or "menos" adds "-" the same way.
                Case "COMA"
                    LVoz.Text = "."
                Case "GUION", "MENOS"
                    LVoz.Text = "-"
                ' Focus moves back one field in the order supplier, date, reference, total,
                ' payment date; on the supplier field nothing happens.
                Case "ANTERIOR"
                    If TProveedor.Focused Then
                        'nada
                    ElseIf TFecha.Focused Then
                        TProveedor.Focus()
                        TProveedor.SelectAll()
                    ElseIf TReferencia.Focused Then
                        TFecha.Focus()
                        TFecha.SelectAll()
                    ElseIf TTotal.Focused Then
                        TReferencia.Focus()
                        TReferencia.SelectAll()
                    ElseIf TFechaPago.Focused Then
                        TTotal.Focus()
                        TTotal.SelectAll()

                    Else
                        Exit Sub
                    End If
                Case "PROCESAR"
                    Procesar()
                Case "SIGUIENTE"
                    ' A Tab keystroke moves to the next control in tab order.
                    SendKeys.Send("{TAB}")
                Case "BORRAR", "BORRA"
                    Actual.Text = ""
                Case "CANCELAR", "CANCELA"
                    ' On the supplier field the whole text is cleared; elsewhere only the last
                    ' character goes, so "12/0" becomes "12/".
                    If SoloEmpezar = True Then
                        Actual.Text = ""
                    Else
                        Dim t As String = Actual.Text
                        If t <> "" Then
                            Actual.Text = t.Substring(0, t.Length - 1)
                        End If

                    End If
                Case Else
                    ' When the spoken name resolves a supplier and LProveedorNombre is filled,
                    ' focus jumps ahead to the date field.
                    If SoloEmpezar = True Then
                        Actual.Text = Singular
                        If TProveedor.Focused Then
                            If LProveedorNombre.Text <> "" Then
                                TFecha.Focus()
                            End If
                        End If
                    Else
                        ' Words are appended as recognized, so saying "5" in a field holding "12"
                        ' gives "125".
                        Actual.Text += Singular
                    End If


            End Select


        Catch ex As Exception

        End Try

    End Sub

    Private Function CambiaGramatica() As Boolean
        Try
            ' Without a running recognizer there is nothing to load a grammar into.
            If _Voz Is Nothing Then Exit Function
            ' The three grammars are built on the first call only, with _GramaticaAlfabeto as the
            ' marker; supplier names added later are not picked up until _GramaticaAlfabeto is
            ' cleared.
            If _GramaticaAlfabeto Is Nothing Then
                ' Every supplier name from PROVEED goes into the text, one row per line, and
                ' becomes the word set for the supplier field.
                Dim dt As DataTable = NXE.DbEmpresa.GetDataTable("SELECT NOMPRO FROM PROVEED", "Table", VALRITO.Data.DataTableMethods.Fill, CommandBehavior.CloseConnection)
                Dim Txt As String = SL.Datos.A_Texto(dt, False, vbTab, vbCrLf, False, "__", "<CrLf>")
                _GramaticaGeneral = _Voz.GeneraGramatica("PROVEEDORES", Txt)
                ' The numbers grammar holds the digits, the point and the command words handled in
                ' LVoz_TextChanged; the alphabet grammar adds the letters A to Z.
                _GramaticaNumeros = _Voz.GeneraGramatica("Números", "0", "1", "2", "3", "4", "5", "6", "7", "8", "9", ".", "borra", "cancela", "anterior", "siguiente", "guion", "coma", "menos", "procesar")
                _GramaticaAlfabeto = _Voz.GeneraGramatica("Alfabeto", "0", "1", "2", "3", "4", "5", "6", "7", "8", "9", ".", "borra", "cancela", "anterior", "siguiente", "guion", "coma", "menos", "procesar", "A", "B", "C", "D", "E", "F", "G", "H", "I", "J", "K", "L", "M", "N", "O", "P", "Q", "R", "S", "T", "U", "V", "W", "X", "Y", "Z")
            End If

            LGramatica.Visible = True
            ' If none of these fields has focus, the label is shown but no grammar is loaded and
            ' the label text stays as it was.
            If TProveedor.Focused Then
                _Voz.CargarGramatica(_GramaticaGeneral, True)
                LGramatica.Text = "Palabras"
            ElseIf TFecha.Focused Then
                _Voz.CargarGramatica(_GramaticaNumeros, True)
                LGramatica.Text = "Números"
            ElseIf TReferencia.Focused Then
                _Voz.CargarGramatica(_GramaticaAlfabeto, True)
                LGramatica.Text = "Números y letras"
            ElseIf TTotal.Focused Then
                _Voz.CargarGramatica(_GramaticaNumeros, True)
                LGramatica.Text = "Números"
            ElseIf TFechaPago.Focused Then
                _Voz.CargarGramatica(_GramaticaNumeros, True)
                LGramatica.Text = "Números"
            End If

        Catch ex As Exception

        End Try

    End Function

    Private Sub ActivarControlPorVozToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ActivarControlPorVozToolStripMenuItem.Click
        Try
            LVoz.Visible = True
            ' Calling the click handler directly starts the recognizer the same way a click on the
            ' label would.
            LVoz_Click(Nothing, Nothing)

        Catch ex As Exception

        End Try
    End Sub

    Private Function TablaCab() As String
        ' Checks run in the order delivery note, invoice, offer, so if several are checked the
        ' first one wins; with none checked the user is warned and "" makes the callers stop.
        If ALBARANMenuItem.Checked Then
            Return "CabeAlbC"
        ElseIf FACTURAMenuItem.Checked Then
            Return "CabeFacC"
        ElseIf OfertaMenuItem.Checked Then
            Return "CabeOfeC"
        Else
            MsgBox("Marque el tipo de documento")
            Return ""
        End If
    End Function
    Private Sub TCif_Leave(sender As Object, e As EventArgs) Handles TGenericoCif.Leave
        Try
            'Recupera Datos por el CIF escrito

            If TGenericoNombre.Text <> "" Then Exit Sub
            If TGenericoCif.Text = "" Then Exit Sub
            Dim tabla As String = TablaCab()
            If tabla = "" Then Exit Sub

            ' Only generic-supplier headers (CODPRO '0' after LTRIM) whose NIF starts with the
            ' typed text are considered, and ORDER BY FECHA DESC with TOP 1 keeps the most recent;
            ' typing "B12" matches a NIF such as "B1234".
            Dim SQL As String = "SELECT TOP 1 NOMPRO,DTOPRO,DOCPAG,CODBAN FROM " & tabla & " WHERE LTRIM(CODPRO)='0' AND NIFPRO LIKE " & ((TGenericoCif.Text) & "%").SQL_EntreComillas("'") & " ORDER BY FECHA DESC"

            Dim r As DataRow = NXE.DbEmpresa.GetDataRow(SQL)
            If r Is Nothing Then Exit Sub
            TGenericoNombre.Text = r(0).ToString
            ' The second selected column, DTOPRO, is the value written into TGenericoCodPostal.
            TGenericoCodPostal.Text = r(1).ToString

            ' Payment document and bank are read by column name and copied from that same latest
            ' header.
            CodigoDocPago = r("DOCPAG").ToString
            CodigoBanco = r("CODBAN").ToString

        Catch ex As Exception
            SW.Util.MostrarError(ex, "")
        End Try
    End Sub

    Private Sub CoDocPago_EditValueChanged(sender As Object, e As EventArgs) Handles CoDocPago.EditValueChanged
        Try
            If NXE Is Nothing Then
                ' Emptying LEnviar makes LEnviar_TextChanged show the payment date caption.
                LEnviar.Text = ""
                Exit Sub
            End If
            Dim ok As Boolean
            ' Only the ok flag is used here; the name returned by DB_DocPagoDimeNombre is
            ' discarded.
            NXE.StrNax.DB_DocPagoDimeNombre(NXE.DbEmpresa, CodigoDocPago, ok)
            If ok Then
                LEnviar.Text = "SI"
            Else
                LEnviar.Text = "NO"
            End If

        Catch ex As Exception

        End Try

    End Sub


    Private Sub TGenericoCif_KeyDown(sender As Object, e As KeyEventArgs) Handles TGenericoCif.KeyDown, TGenericoNombre.KeyDown, TGenericoCodPostal.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                ' Enter behaves like Tab in the three generic supplier fields, moving to the next
                ' field.
                SendKeys.Send(vbTab)
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub LProveedorNombre_TextChanged(sender As Object, e As EventArgs) Handles LProveedorNombre.TextChanged
        ' A different supplier invalidates the entered lines, so the grid is emptied whenever the
        ' name label changes.
        VaciarGridLineas()
    End Sub

    Private Sub FrmDoc_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Try

            ' The window position is saved on close; errors are reported but do not cancel the
            ' closing.
            DxFW.Forms.Position.Save(Me, "", Nothing, Nothing, Nothing, "")

        Catch ex As Exception
            Alerts.Show(ex)
        End Try
    End Sub

    'Form invalida a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub


End Class

' Drives a data-entry form for a supplier document. The user fills in the supplier, date,
' reference and total. Each field check colours its box light green when valid and light salmon
' when not, and ComprobarDocumento reads those colours, plus the VAT-type label, to decide whether
' BProcesar is enabled. A supplier lookup fills in the VAT type, the bank, payment-method and
' payment-document combos, labels and a default article line in the grid. The combos are refilled
' from the company database on load and whenever _nxe raises CacheActualizado. Load builds the log
' list and the line grid, restores menu checks from My.Settings and hooks the five entry fields to
' shared key handlers.
Imports StrA3
Imports SL.Datos
Imports StrA3.CnxNax
Imports DorriTix.__DatosTercero
Imports DorriTix.__FormularioA3

Imports StrDocuScan.__FileWork.__Nomenclatura

Imports VALRITO.Geo
Imports DorriTix.__Linea
Imports StrA3.CnxNax.__Parametro
Imports VALRITO.Sys
Imports SW.Util

Partial Public Class FrmDoc
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Declared WithEvents so that Cache_Actualizado can handle its CacheActualizado event. Of the
    ''' methods shown, only ColocaLinea checks it for Nothing before use.
    ''' </summary>
    Private WithEvents _nxe As StrA3.__NE
    Public ReadOnly Property NXE As StrA3.__NE
        Get
            Return _nxe
        End Get
    End Property

#Region "Propiedades"

    ''' <summary>
    ''' The getter returns the trimmed combo text passed through VCad. In the setter, an empty value
    ''' selects the first item and any other value is positioned with Situar. If either step throws,
    ''' the raw value is written into the combo text instead, so the caller's value is still shown.
    ''' </summary>
    Public Property CodigoBanco As String
        Get
            Dim Dato As String = Me.CoBanco.Text.Trim
            Dato = VCad(Dato, "")
            Return Dato
        End Get
        Set(value As String)
            Try
                If value = "" Then
                    Me.CoBanco.SelectedIndex = 0
                Else
                    StrDX.ClXtraEditors.ComboBoxEdit.Situar(Me.CoBanco, value)
                End If
            Catch ex As Exception
                Me.CoBanco.Text = value
            End Try
        End Set
    End Property

    ''' <summary>
    ''' Same get/set pattern as CodigoBanco, applied to the payment-document combo.
    ''' </summary>
    Public Property CodigoDocPago As String
        Get
            Dim Dato As String = Me.CoDocPago.Text.Trim
            Dato = VCad(Dato, "")
            Return Dato
        End Get
        Set(value As String)
            Try
                If value = "" Then
                    Me.CoDocPago.SelectedIndex = 0
                Else
                    StrDX.ClXtraEditors.ComboBoxEdit.Situar(Me.CoDocPago, value)
                End If
            Catch ex As Exception
                Me.CoDocPago.Text = value
            End Try
        End Set
    End Property

    ''' <summary>
    ''' Same get/set pattern as CodigoBanco, applied to the payment-method combo.
    ''' </summary>
    Public Property CodigoFormaPago As String
        Get
            Dim Dato As String = Me.CoFormaPago.Text.Trim
            Dato = VCad(Dato, "")
            Return Dato
        End Get
        Set(value As String)
            Try
                If value = "" Then
                    Me.CoFormaPago.SelectedIndex = 0
                Else
                    StrDX.ClXtraEditors.ComboBoxEdit.Situar(Me.CoFormaPago, value)
                End If
            Catch ex As Exception
                Me.CoFormaPago.Text = value
            End Try
        End Set
    End Property

#End Region

#Region "Métodos"


    ''' <summary>
    ''' The background colours set by the field checks act as the validity flags, so the four boxes
    ''' must be coloured by their own checks before this runs. The outcome is written to
    ''' BProcesar.Enabled: the first failing condition disables processing, and only when every
    ''' condition passes is it enabled.
    ''' </summary>
    Private Function ComprobarDocumento() As Boolean
        Try
            Dim DocOK As Boolean = True

            If (TFecha.BackColor <> Color.LightGreen) Then
                DocOK = False
            ElseIf (TReferencia.BackColor <> Color.LightGreen) Then
                DocOK = False
            ElseIf (TProveedor.BackColor <> Color.LightGreen) Then
                DocOK = False
            ElseIf (TTotal.BackColor <> Color.LightGreen) Then
                DocOK = False
            ElseIf (Me.LTipIva.Text = "" Or Me.LTipIva.Text = "..") Then
                DocOK = False
            End If

            Me.BProcesar.Enabled = DocOK
        Catch ex As Exception
            MostrarError(ex, "")
        End Try
    End Function

    ''' <summary>
    ''' A non-blank trimmed reference is copied to LReferencia and the box turns green; for example
    ''' "  F-12 " shows as "F-12". A blank reference clears the label and turns the box salmon. The
    ''' Finally block re-runs ComprobarDocumento on both paths and after an exception, so the button
    ''' state always follows the latest result.
    ''' </summary>
    Private Function ComprobarReferencia() As Boolean
        Try
            Dim Referencia = Me.TReferencia.Text.Trim

            If Referencia <> "" Then
                Me.LReferencia.Text = Referencia
                Me.TReferencia.BackColor = Color.LightGreen
                Return True
            Else
                Me.LReferencia.Text = ""
                Me.TReferencia.BackColor = Color.LightSalmon
            End If
        Catch ex As Exception
            MostrarError(ex, "")
        Finally
            ComprobarDocumento()
        End Try
    End Function

    ''' <summary>
    ''' Maps a supplier VAT type to the one valid on the document date. The date comes from LFecha
    ''' when it parses, otherwise from Now. The mapped value goes into LTipIva, and then every grid
    ''' row's VAT-type cell is mapped the same way. An empty TipIva clears the label and leaves the
    ''' rows untouched, which ComprobarDocumento then treats as incomplete.
    ''' </summary>
    Private Function ColocaTipIva(ByVal TipIva As String) As Boolean
        Try

            Dim dFec As Date

            If IsDate(Me.LFecha.Text) Then
                dFec = CDate(Me.LFecha.Text)
            Else
                dFec = Now
            End If

            If TipIva <> "" Then
                TipIva = StrA3.CnxNax.DB_CalculaCorrespondenciaTipIva(NXE.DbEmpresa, TipIva, dFec)
            End If

            Me.LTipIva.Text = TipIva

            If TipIva <> "" Then

                ' TipIva is reused for each row's value inside this loop. The header label has
                ' already been set above, so overwriting the variable here does not change it.
                For i = 0 To Me.StrGrLineas.StrGr.RowCount - 1
                    TipIva = Me.StrGrLineas.Texto(_ColTipIva, i)
                    Dim t = StrA3.CnxNax.DB_CalculaCorrespondenciaTipIva(NXE.DbEmpresa, TipIva, dFec)
                    ' Only cells whose mapped value differs from the current one are written back.
                    If t <> TipIva Then
                        Me.StrGrLineas.StrGr.Item(_ColTipIva, i).Value = t
                    End If
                Next

            End If

            Return True
        Catch ex As Exception
            MostrarError(ex, "")
        End Try
    End Function

    ''' <summary>
    ''' Looks up the supplier by sPro, or by the trimmed TProveedor text when sPro is empty.
    ''' GetTercero reports the number of matches in nReg. With at least one match, the supplier's
    ''' data is spread over the form. With none, every supplier-derived field is cleared and the
    ''' grid is emptied. The Finally block re-checks the whole document either way.
    ''' </summary>
    Private Function ComprobarProveedor(Optional sPro As String = "") As Boolean
        Try

            Me.LNregistros.Visible = False

            Dim nReg As Integer = 0

            If sPro = "" Then
                sPro = Me.TProveedor.Text.Trim
            End If

            Dim Tercero As DorriTix.__DatosTercero = NXE.StrNax.StrActiveX.Proveedor.GetTercero(sPro, False, False, nReg)

            If nReg > 0 Then

                Dim CodPro As String = Tercero.Codigo
                Dim nPro As String = Tercero.Nombre
                Dim TipIva As String = Tercero.VatType
                Dim ForPag As String = Tercero.PaymentMethod
                Dim DocPag As String = Tercero.DocPag
                Dim Tar As String = Tercero.Tarifa
                Dim Banco As String = Tercero.Banco
                Dim Nif As String = Tercero.TaxId

                ' ColocaTipIva fills LTipIva, which ComprobarDocumento requires, so it must run
                ' before the check in the Finally block.
                ColocaTipIva(TipIva)
                Me.CodigoBanco = Banco
                Me.CodigoFormaPago = ForPag
                Me.CodigoDocPago = DocPag

                Me.LProveedor.Text = CodPro
                ' The tax id is appended after three spaces only when present. For example, name
                ' "Supplier" with tax id "B1" shows "Supplier   B1", and a blank tax id shows just
                ' the name.
                If Not String.IsNullOrWhiteSpace(Nif) Then
                    Nif = "   " & Nif
                End If
                Me.LProveedorNombre.Text = nPro & Nif
                Me.LTarifa.Text = Tar

                Me.TProveedor.BackColor = Color.LightGreen
                ' Puts the supplier's default article into the first grid row, adding that row if
                ' the grid is empty.
                ColocaLinea(CodPro)

                ' More than one match shows the count so the user can see the search was
                ' ambiguous. The returned Tercero is still used.
                If nReg > 1 Then
                    Me.LNregistros.Text = nReg.ToString
                    Me.LNregistros.Visible = True
                End If

                ' The generic panel depends on the typed search text being "0", not on the
                ' returned supplier code. Any other text hides the panel.
                If sPro = "0" Then
                    If Me.PanelGenerico.Visible = False Then
                        Me.PanelGenerico.Visible = True
                    End If
                Else
                    Me.PanelGenerico.Visible = False
                End If

                Return True

            Else

                ' No match: every field derived from a supplier is cleared, including the combos,
                ' which fall back to their first item through the property setters.
                Me.LTipIva.Text = ""
                Me.CodigoFormaPago = ""
                Me.CodigoBanco = ""
                Me.CodigoDocPago = ""
                Me.LProveedor.Text = ""
                Me.LProveedorNombre.Text = ""
                Me.LTarifa.Text = ""
                Me.LNomArt.Text = ""

                Me.TProveedor.BackColor = Color.LightSalmon
                ' Removes the default article line that an earlier successful lookup may have
                ' added.
                Me.VaciarGridLineas()

            End If

        Catch ex As Exception
            MostrarError(ex, "")
        Finally
            Me.ComprobarDocumento()
        End Try
    End Function

    ''' <summary>
    ''' Clears all rows only when there are any. It returns False on an exception without reporting
    ''' it, unlike the other methods here.
    ''' </summary>
    Private Function VaciarGridLineas() As Boolean
        Try
            If Me.StrGrLineas.StrGr.RowCount > 0 Then
                Me.StrGrLineas.StrGr.Rows.Clear()
            End If
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Does nothing when NXE is Nothing. Otherwise it guarantees that row 0 exists and writes the
    ''' database's default article for the supplier, chosen using the two configuration values from
    ''' NXE, into that row's Codigo cell. All other rows and cells are left as they are.
    ''' </summary>
    Private Function ColocaLinea(ByVal CodPro As String) As Boolean
        Try

            If Me.NXE IsNot Nothing Then

                If Me.StrGrLineas.StrGr.RowCount = 0 Then
                    Me.StrGrLineas.StrGr.Rows.Add()
                End If

                Dim DatoArt As String = NXE.StrNax.DB_ProveedorDimeArticuloDefecto(NXE.DbEmpresa, CodPro, "", NXE.CFG_CampoArtDefecto, NXE.CFG_BuscarPrimeraReferenciaProveedor)

                With Me.StrGrLineas.StrGr.Rows(0)
                    .Cells(_ColCodigo).Value = DatoArt
                End With

            End If
        Catch ex As Exception
            MostrarError(ex, "")
        End Try
    End Function


    ''' <summary>
    ''' _Activado makes this run only on the first activation. Returning to the form later keeps
    ''' whatever field the user had focused, and any exception is ignored.
    ''' </summary>
    Private Sub FMain_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        Try
            If _Activado = False Then
                _Activado = True
                Me.TProveedor.Focus()
            End If
        Catch

        End Try
    End Sub

    ''' <summary>
    ''' Form-level shortcuts: F3 processes the document, F5 reopens the last document, F6 shows the
    ''' accounting entry and F7 shows the payment portfolio.
    ''' </summary>
    Private Sub FMain_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        Try
            Select Case e.KeyCode
                Case Keys.F3  ' procesar
                    Me.Procesar()
                Case Keys.F5  ' doc anterior
                    AbrirUltimoDocumento()
                Case Keys.F6
                    VerAsiento()
                Case Keys.F7
                    VerCartera()

                ' Escape moves back one field, and only when the focused field is empty. The chain
                ' runs FechaPago → Total → Referencia → Fecha → Proveedor. A field with text keeps
                ' the focus.
                Case Keys.Escape
                    If Me.TFecha.Focused = True AndAlso Me.TFecha.Text = "" Then
                        Me.TProveedor.Focus()
                    ElseIf Me.TReferencia.Focused = True AndAlso Me.TReferencia.Text = "" Then
                        Me.TFecha.Focus()
                    ElseIf Me.TTotal.Focused = True AndAlso Me.TTotal.Text = "" Then
                        Me.TReferencia.Focus()
                    ElseIf Me.TFechaPago.Focused = True AndAlso Me.TFechaPago.Text = "" Then
                        Me.TTotal.Focus()
                    End If
                Case Keys.F4
            End Select

        Catch ex As Exception
            MostrarError(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the combos whenever NXE reports a cache refresh, so their lists follow the
    ''' refreshed data.
    ''' </summary>
    Private Sub Cache_Actualizado() Handles _nxe.CacheActualizado
        RehacerCombos()
    End Sub

    Private Sub TSB_Copiar_Click(sender As Object, e As EventArgs) Handles TSB_Copiar.Click
        SW.Form.Control.LV.Copiar(Me.LvLog, True, False)
    End Sub

    ''' <summary>
    ''' Asks for confirmation only when the log has items, and an empty log returns True without
    ''' asking. Answering No leaves the items in place and returns the default False.
    ''' </summary>
    Private Function BorrarLog() As Boolean
        Try
            If Me.LvLog.Items.Count > 0 Then
                If MsgBox("¿Desea borrar los registros del LOG?", vbYesNo) = vbYes Then
                    Me.LvLog.Items.Clear()
                    Return True
                End If
            Else
                Return True
            End If
        Catch ex As Exception
            MostrarError(ex, "")
        End Try
    End Function

    Private Sub TSB_Borrar_Click(sender As Object, e As EventArgs) Handles TSB_Borrar.Click
        BorrarLog()
    End Sub

    Private Sub BProcesar_Click(sender As Object, e As EventArgs) Handles BProcesar.Click
        Procesar()
    End Sub

    ''' <summary>
    ''' Clears items and columns before adding the twelve fixed columns, so repeated calls do not
    ''' duplicate them.
    ''' </summary>
    Private Function CargarCabecerasLvLog() As Boolean
        Try

            'Borramos todos los datos (Elementos y Columnas).
            Me.LvLog.Items.Clear()
            Me.LvLog.Columns.Clear()

            Me.LvLog.Columns.Add("Registro", 130, HorizontalAlignment.Left)
            Me.LvLog.Columns.Add("Empresa", 120, HorizontalAlignment.Left)
            Me.LvLog.Columns.Add("IdNexus", 60, HorizontalAlignment.Right)
            Me.LvLog.Columns.Add("Nº interno", 80, HorizontalAlignment.Right)
            Me.LvLog.Columns.Add("Documento", 40, HorizontalAlignment.Left)
            Me.LvLog.Columns.Add("Referencia", 60, HorizontalAlignment.Left)
            Me.LvLog.Columns.Add("Fecha", 80, HorizontalAlignment.Left)
            Me.LvLog.Columns.Add("Proveedor", 60, HorizontalAlignment.Left)
            Me.LvLog.Columns.Add("Nombre", 80, HorizontalAlignment.Left)
            Me.LvLog.Columns.Add("Base", 80, HorizontalAlignment.Right)
            Me.LvLog.Columns.Add("Iva", 60, HorizontalAlignment.Right)
            Me.LvLog.Columns.Add("Total", 80, HorizontalAlignment.Right)

            Return True
        Catch ex As Exception
            MostrarError(ex, "")
        End Try
    End Function


    ''' <summary>
    ''' Adds the line-grid columns in a fixed order, and the _Col values used below must match these
    ''' columns. Only the search, quantity, price and serial-number columns are left editable. The
    ''' others are read-only and shaded yellow or light yellow. The columns are not cleared first,
    ''' so this is meant to run once, from Load.
    ''' </summary>
    Private Function CargarCabecerasGridLineas() As Boolean
        Try

            ' AÑADIMOS LAS COLUMNAS...=

            Me.StrGrLineas.StrGr.Columns.Add("Línea", "Línea")
            Me.StrGrLineas.StrGr.Columns.Add("Artículo", "Artículo")
            Me.StrGrLineas.StrGr.Columns.Add("Código", "Código")
            Me.StrGrLineas.StrGr.Columns.Add("Nombre", "Nombre")
            Me.StrGrLineas.StrGr.Columns.Add("Cuenta", "Cuenta")
            Me.StrGrLineas.StrGr.Columns.Add("Cantidad", "Cantidad")
            Me.StrGrLineas.StrGr.Columns.Add("Precio", "Precio")
            Me.StrGrLineas.StrGr.Columns.Add("Importe", "Importe")

            Me.StrGrLineas.StrGr.Columns.Add("Dto1", "%dto.1")
            Me.StrGrLineas.StrGr.Columns.Add("Dto2", "%dto.2")
            Me.StrGrLineas.StrGr.Columns.Add("Dto3", "%dto.3")
            Me.StrGrLineas.StrGr.Columns.Add("Dto4", "%dto.4")

            Me.StrGrLineas.StrGr.Columns.Add("Base", "Base")
            Me.StrGrLineas.StrGr.Columns.Add("TipoIva", "Tipo")
            Me.StrGrLineas.StrGr.Columns.Add("PorcIva", "%iva")
            ' The serial-number column exists only when A3Erp_UseSerialNumbers is set. Its
            ' configuration below is guarded by the same flag, so _ColNumSerie is never used when
            ' the column is absent.
            If _d.A3Erp_UseSerialNumbers Then
                Me.StrGrLineas.StrGr.Columns.Add("NumeroSerie", "NumeroSerie")
            End If

            '... Y CONFIGURAMOS SUS PROPIEDADES:
            'Columna "Línea".
            With Me.StrGrLineas.StrGr.Columns(_ColLinea)
                .Width = 40
                .ReadOnly = True
                .DefaultCellStyle.BackColor = Color.Yellow
            End With

            'Columna "Buscar".
            With Me.StrGrLineas.StrGr.Columns(_ColBuscar)
                .Width = 80
                .DefaultCellStyle.BackColor = Color.LightSalmon
            End With

            'Columna "Código".
            With Me.StrGrLineas.StrGr.Columns(_ColCodigo)
                .Width = 65
                .ReadOnly = True
                .DefaultCellStyle.BackColor = Color.LightYellow
            End With

            'Columna "Nombre".
            With Me.StrGrLineas.StrGr.Columns(_ColNombre)
                .Width = 100
                .ReadOnly = True
                .DefaultCellStyle.BackColor = Color.LightYellow
            End With

            'Columna "Cuenta".
            With Me.StrGrLineas.StrGr.Columns(_ColCuenta)
                .Width = 80
                .ReadOnly = True
                .DefaultCellStyle.BackColor = Color.LightYellow
            End With

            'Columna "Cantidad".
            With Me.StrGrLineas.StrGr.Columns(_ColCantidad)
                .Width = 60
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            End With

            'Columna "Precio".
            With Me.StrGrLineas.StrGr.Columns(_ColPrecio)
                .Width = 60
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            End With

            'Columna "Importe".
            With Me.StrGrLineas.StrGr.Columns(_ColImporte)
                .Width = 80
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .ReadOnly = True
                .DefaultCellStyle.BackColor = Color.Yellow
            End With


            'COLUMNAS DESCUENTOS
            'Columna "% dto. 1".
            With Me.StrGrLineas.StrGr.Columns(_ColDto1)
                .Width = 40
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .Visible = False
                .DefaultCellStyle.BackColor = Color.LightYellow
                .ReadOnly = True
            End With

            'Columna "% dto. 2".
            With Me.StrGrLineas.StrGr.Columns(_ColDto2)
                .Width = 45
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .Visible = False
                .DefaultCellStyle.BackColor = Color.LightYellow
                .ReadOnly = True
            End With

            'Columna "% dto. 3".
            With Me.StrGrLineas.StrGr.Columns(_ColDto3)
                .Width = 45
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .Visible = False
                .DefaultCellStyle.BackColor = Color.LightYellow
                .ReadOnly = True
            End With

            'Columna "% dto. 4".
            With Me.StrGrLineas.StrGr.Columns(_ColDto4)
                .Width = 45
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .Visible = False
                .DefaultCellStyle.BackColor = Color.LightYellow
                .ReadOnly = True
            End With

            'Columna "Base".
            With Me.StrGrLineas.StrGr.Columns(_ColBase)
                .Width = 80
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .Visible = False
                .ReadOnly = True
                .DefaultCellStyle.BackColor = Color.Yellow
            End With

            'Columna "Tipo iva".
            With Me.StrGrLineas.StrGr.Columns(_ColTipIva)
                .Width = 40
                .ReadOnly = True
                .DefaultCellStyle.BackColor = Color.LightYellow
            End With

            'Columna "% IVA".
            With Me.StrGrLineas.StrGr.Columns(_ColPorcIva)
                .Width = 40
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .ReadOnly = True
                .DefaultCellStyle.BackColor = Color.Yellow
            End With

            If _d.A3Erp_UseSerialNumbers Then
                With Me.StrGrLineas.StrGr.Columns(_ColNumSerie)
                    .Width = 100
                    .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                End With
            End If

            ' Sorting is turned off, so rows keep their insertion order and row 0 stays the row
            ' that ColocaLinea fills.
            Me.StrGrLineas.StrGr.Ordenacion = DataGridViewColumnSortMode.NotSortable

            Return True
        Catch ex As Exception
            MostrarError(ex, "")
        End Try
    End Function

#End Region

#Region "Funciones de RESET"

    ''' <summary>
    ''' All three combos are emptied on every call, even without a connection, which leaves them
    ''' empty in that case. When connected, the title shows the active company, and the lists are
    ''' refilled from the company database only if that company name is not blank. Previous
    ''' selections are not restored here. It ends by re-checking the document and selecting the
    ''' supplier box for a new entry.
    ''' </summary>
    Private Function RehacerCombos() As Boolean
        Try

            StrDX.ClXtraEditors.ComboBoxEdit.ComboVaciar(Me.CoDocPago)
            StrDX.ClXtraEditors.ComboBoxEdit.ComboVaciar(Me.CoBanco)
            StrDX.ClXtraEditors.ComboBoxEdit.ComboVaciar(Me.CoFormaPago)

            Dim t As String = "Nuevo doc."

            ' If any part of the null-conditional chain is Nothing, the result is a Nothing
            ' Boolean, which VB treats as False, so the form falls through to the "(Sin conexión)"
            ' title.
            If NXE.StrNax?.StrActiveX?.EmpresaConectada Then
                Me.Text = $"{NXE?.StrNax?.StrActiveX?.EmpresaActiva} - {t}"
                If Not String.IsNullOrWhiteSpace(NXE?.StrNax?.StrActiveX?.EmpresaActiva) Then
                    NXE.StrNax?.DB_FormaPagoRellenaCombo(NXE.DbEmpresa, Me.CoFormaPago, False)
                    NXE.StrNax?.DB_BancoRellenaCombo(NXE.DbEmpresa, Me.CoBanco, False)
                    NXE.StrNax?.DB_DocPagRellenaCombo(NXE.DbEmpresa, Me.CoDocPago, False)
                End If
            Else
                Me.Text = "(Sin conexión) - " & t
            End If

            ComprobarDocumento()

            Me.TProveedor.Focus()
            Me.TProveedor.SelectAll()
            Return True
        Catch ex As Exception
            MostrarError(ex, "")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Clears only the display labels for the supplier, dates, reference and detail. The text
    ''' boxes, combos and grid keep their contents.
    ''' </summary>
    Private Function VaciarDocActual() As Boolean
        Try

            ' PROVEEDOR
            Me.LProveedor.Text = ""
            Me.LProveedorNombre.Text = ""

            ' FECHAS
            Me.LFecha.Text = ""
            Me.LFechaPago.Text = ""

            Me.LReferencia.Text = ""

            'DETALLE

            Me.LNomArt.Text = ""
            Me.LCantidad.Text = ""
            Me.LPrecio.Text = ""

            Return True
        Catch ex As Exception
            MostrarError(ex, "")
        End Try
    End Function

#End Region

    ''' <summary>
    ''' Both column setups run before anything else touches the log or the grid, and RehacerCombos
    ''' then fills the combos and evaluates the process button once.
    ''' </summary>
    Private Sub FMain_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            Me.TS_Ultimo.Visible = False
            Me.CargarCabecerasLvLog()
            Me.CargarCabecerasGridLineas()
            Me.LTipoDoc.Text = ""
            VaciarDocActual()
            Me.AbrirEnNexusMenuItem.Checked = My.Settings.AbrirEnNexusAlGrabar

            Me.VerAsientoMenuItem.Checked = My.Settings.VerAsiento
            Me.VerCarteraMenuItem.Checked = My.Settings.VerCartera

            Me.PedirDescripcionArticuloCeroMenuItem.Checked = My.Settings.PedirDescripcionArticuloCero

            ' The five entry fields share one KeyDown and one KeyPress handler, added here rather
            ' than through Handles clauses.
            AddHandler Me.TFecha.KeyDown, AddressOf Casilla_KeyDown
            AddHandler Me.TProveedor.KeyDown, AddressOf Casilla_KeyDown
            AddHandler Me.TReferencia.KeyDown, AddressOf Casilla_KeyDown
            AddHandler Me.TTotal.KeyDown, AddressOf Casilla_KeyDown
            AddHandler Me.TFechaPago.KeyDown, AddressOf Casilla_KeyDown

            AddHandler Me.TFecha.KeyPress, AddressOf Casilla_KeyPress
            AddHandler Me.TProveedor.KeyPress, AddressOf Casilla_KeyPress
            AddHandler Me.TReferencia.KeyPress, AddressOf Casilla_KeyPress
            AddHandler Me.TTotal.KeyPress, AddressOf Casilla_KeyPress
            AddHandler Me.TFechaPago.KeyPress, AddressOf Casilla_KeyPress

            DxFW.Forms.Position.Read(Me, "", True, "")

            Me.RehacerCombos()

            ' A positive IntroDelay only sets Timer1's interval and raises _ActivarTimer. The
            ' timer itself is not started here.
            If _d.IntroDelay > 0 Then
                Me.Timer1.Interval = _d.IntroDelay
                _ActivarTimer = True
            End If

            Me.TProveedor.Focus()

        Catch ex As Exception
            MostrarError(ex, "")
        End Try
    End Sub


End Class

' Drives the purchase-document screen of FrmDoc, passing document, entry, cartera and supplier
' editing to NXE.StrNax and recalculating the line grid as cells change. The selected type in
' LTipoDoc, or in the first selected row of LvLog, decides which controls and toolbar buttons are
' shown or enabled, and which editor opens. The toolbar handlers all read that row through DimeDoc
' and refuse to open anything unless its company equals NXE.StrNax.StrActiveX.EmpresaActiva. Both
' grid events StrGrLineas fires go through ProcesarCambioCelda. It fills article data, asks
' PonPrecioCompra for prices, computes amount and base per line, and finishes with SumaLineas for
' the totals. Three menu items act as one exclusive choice of document type, which PictDoc paints
' as a banner.
Imports DxFW.Grid
Imports DxFW.Util
Imports SW.Seguridad
Imports SL.Dibujo
Imports StrA3
Imports StrExtensiones
Imports System.Data.SqlClient
Imports StrA3.CnxNax
Imports SW.tEstado

Partial Public Class FrmDoc
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Opens the document whose id is in LIdNexus with the editor chosen by the code in LTipoDoc.
    ''' It returns that editor's result, or False when the id is zero, the code is not one of the
    ''' four listed (FV included), or an exception is shown.
    ''' </summary>
    Private Function AbrirUltimoDocumento() As Boolean
        Try
            Dim Id As Integer = LIdNexus.Text.A_Integer(False)
            If Id = 0 Then Exit Function
            Select Case LTipoDoc.Text
                Case "FC"
                    Return NXE.StrNax.StrActiveX.WinFacturaEditar(Id, True, NXE.CFG_EsContable)
                Case "AC"
                    Return NXE.StrNax.AlbNexusEditar(Id, True)
                Case "PC"
                    Return NXE.StrNax.StrActiveX.WinPedidoEditar(Id, True)
                Case "OC"
                    Return NXE.StrNax.OfeNexusEditar(Id, True)
            End Select
        Catch ex As Exception
            SW.Util.MostrarError(ex, "")
        End Try
    End Function
    ''' <summary>
    ''' Each of these three handlers stores the check state of its menu item in My.Settings and
    ''' ignores any exception. The check state of the item is what gets saved.
    ''' </summary>
    Private Sub AbrirEnNexusMenuItem_Click(sender As Object, e As EventArgs) Handles AbrirEnNexusMenuItem.Click
        Try
            My.Settings.AbrirEnNexusAlGrabar = AbrirEnNexusMenuItem.Checked
        Catch ex As Exception
        End Try
    End Sub
    Private Sub VerAsientoMenuItem_Click(sender As Object, e As EventArgs) Handles VerAsientoMenuItem.Click
        Try
            My.Settings.VerAsiento = VerAsientoMenuItem.Checked
        Catch ex As Exception
        End Try
    End Sub
    Private Sub VerCarteraMenuItem_Click(sender As Object, e As EventArgs) Handles VerCarteraMenuItem.Click
        Try
            My.Settings.VerCartera = VerCarteraMenuItem.Checked
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Only FC and FV have an accounting entry and a cartera, so every other code, including an
    ''' empty one, hides both buttons and the internal number with its label.
    ''' </summary>
    Private Sub LTipoDoc_TextChanged(sender As Object, e As EventArgs) Handles LTipoDoc.TextChanged
        Try
            Dim Existe As Boolean = False
            Select Case LTipoDoc.Text
                Case "FC", "FV"
                    Existe = True
            End Select
            BVerAsiento.Visible = Existe
            BVerCartera.Visible = Existe
            LNumInterno.Visible = Existe
            LLNumInterno.Visible = Existe
        Catch ex As Exception
            SW.Util.MostrarError(ex, "")
        End Try
    End Sub
    ''' <summary>
    ''' Runs only while BVerAsiento is visible and enabled, so in practice only for FC or FV.
    ''' LNumInterno is treated as the entry number. Unlike VerCartera, it ignores exceptions
    ''' silently and returns False.
    ''' </summary>
    Private Function VerAsiento() As Boolean
        Try
            If BVerAsiento.Visible = False Then Exit Function
            If BVerAsiento.Enabled = False Then Exit Function
            Dim NumAsiento As Integer = LNumInterno.Text.A_Integer(False)
            If NumAsiento = 0 Then Exit Function
            Return NXE.StrNax.AsientoNexusEditar(NumAsiento)
        Catch ex As Exception

        End Try
    End Function
    ''' <summary>
    ''' The cartera number is not stored on the form. It is looked up from the document id through
    ''' FraDimeNumCartera and then opened. A zero or unreadable id returns False before any lookup.
    ''' </summary>
    Private Function VerCartera() As Boolean
        Try
            If BVerCartera.Visible = False Then Exit Function
            If BVerCartera.Enabled = False Then Exit Function
            Dim IdNexus As Decimal = LIdNexus.Text.A_Decimal(False)
            If IdNexus = 0 Then Exit Function
            Dim NumCartera As Decimal = NXE.StrNax.StrActiveX.Cartera.FraDimeNumCartera(IdNexus, True)
            Return NXE.StrNax.CarteraNexusEditar(NumCartera)
        Catch ex As Exception
            SW.Util.MostrarError(ex, "")
        End Try
    End Function
    Private Sub TFechaPago_KeyDown(sender As Object, e As KeyEventArgs) Handles TFechaPago.KeyDown
        SW.Form.Control.Text.UsarFlechasParaFecha(CType(sender, TextBox), e.KeyCode)
    End Sub
    ''' <summary>
    ''' After the date check, a cleared field gets the normal window background back, so an empty
    ''' payment date is not coloured like a bad entry.
    ''' </summary>
    Private Sub TFechaPago_TextChanged(sender As Object, e As EventArgs) Handles TFechaPago.TextChanged
        DxFW.Control_.ValidateDate(TFechaPago, LFechaPago, "d", True, Nothing, Nothing)
        If TFechaPago.Text = "" Then TFechaPago.BackColor = Color.FromKnownColor(KnownColor.Window)
    End Sub
    ''' <summary>
    ''' The three type items are kept mutually exclusive by hand. Only the invoice choice shows the
    ''' payment group GrPago, and Invalidate makes PictDoc repaint its banner text.
    ''' </summary>
    Private Sub FACTURAMenuItem_Click(sender As Object, e As EventArgs) Handles FACTURAMenuItem.Click
        Try
            GrDatosDocumento.Text = "Datos de la factura de compra"

            OfertaMenuItem.Checked = False
            FACTURAMenuItem.Checked = True
            ALBARANMenuItem.Checked = False
            GrPago.Visible = FACTURAMenuItem.Checked
            PictDoc.Invalidate()
        Catch ex As Exception
        End Try
    End Sub
    Private Sub ALBARANMenuItem_Click(sender As Object, e As EventArgs) Handles ALBARANMenuItem.Click
        Try
            GrDatosDocumento.Text = "Datos del albarán de compra"

            OfertaMenuItem.Checked = False
            ALBARANMenuItem.Checked = True
            FACTURAMenuItem.Checked = False
            GrPago.Visible = FACTURAMenuItem.Checked
            PictDoc.Invalidate()
        Catch ex As Exception
        End Try
    End Sub
    Private Sub OfertaMenuItem_Click(sender As Object, e As EventArgs) Handles OfertaMenuItem.Click
        Try
            GrDatosDocumento.Text = "Datos del oferta de compra"

            OfertaMenuItem.Checked = True
            ALBARANMenuItem.Checked = False
            FACTURAMenuItem.Checked = False
            GrPago.Visible = FACTURAMenuItem.Checked
            PictDoc.Invalidate()
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Any mouse button pressed on the banner opens the type menu at the click point, so the
    ''' document type is changed from there.
    ''' </summary>
    Private Sub PictDoc_MouseDown(sender As Object, e As MouseEventArgs) Handles PictDoc.MouseDown
        SW.Form.Control.Menu.PopUp(PictDoc, TipoDocMenuItem, e.X, e.Y)
    End Sub
    ''' <summary>
    ''' The banner text comes from the first checked item, in the order invoice, delivery note,
    ''' offer, and stays empty if none is checked. It is drawn over a vertical gradient at x = width
    ''' - 50 and y = 30, so a 200-pixel-wide box puts it at x 150.
    ''' </summary>
    Private Sub PictDoc_Paint(sender As Object, e As PaintEventArgs) Handles PictDoc.Paint
        Try
            Dim Rectangulo As RectangleF = New Rectangle(0, 0, PictDoc.Width, PictDoc.Height)
            Dim Texto As String = ""
            If FACTURAMenuItem.Checked Then Texto = "FACTURAS" _
            Else If ALBARANMenuItem.Checked Then Texto = "ALBARANES" _
            Else If OfertaMenuItem.Checked Then Texto = "OFERTAS"
            RellenaEfectoGradiente(e.Graphics, Rectangulo, Color.NavajoWhite, Color.Orange, Drawing.Drawing2D.LinearGradientMode.Vertical, Texto, Rectangulo.Width - 50, 30, Nothing, Nothing)
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Draws Texto top to bottom from (X, Y) by giving DrawString a StringFormat with
    ''' DirectionVertical; drawing exceptions are ignored.
    ''' </summary>
    Public Sub DibujarTextoVertical(Superficie As Drawing.Graphics, Texto As String, Brocha As Drawing.Brush, Fuente As Drawing.Font, X As Single, Y As Single)
        Try
            Dim Formato As New Drawing.StringFormat
            Formato.FormatFlags = Drawing.StringFormatFlags.DirectionVertical
            Superficie.DrawString(Texto, Fuente, Brocha, X, Y, Formato)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Opens the document of the selected log row only when DimeDoc succeeds, the company is not
    ''' empty and it matches the active company. A type outside OC, PC, FC and AC, such as FV, only
    ''' gets a message.
    ''' </summary>
    Private Sub TSB_VerDoc_Click(sender As Object, e As EventArgs) Handles TSB_VerDoc.Click
        Try
            Dim Empresa As String = ""
            Dim TipoDoc As String = ""
            Dim IdDoc As Integer = 0
            Dim NumInterno As Integer = 0
            If DimeDoc(Empresa, TipoDoc, IdDoc, NumInterno) = False Then Exit Sub
            If Empresa = "" Then Exit Sub
            If Empresa <> NXE.StrNax.StrActiveX.EmpresaActiva Then
                MsgBox("Debe seleccionar la empresa " & Empresa & " para editar el documento")
                Exit Sub
            End If
            Select Case TipoDoc
                Case "OC"
                    Call NXE.StrNax.OfeNexusEditar(IdDoc, True)
                Case "PC"
                    Call NXE.StrNax.StrActiveX.WinPedidoEditar(IdDoc, True)
                Case "FC"
                    Call NXE.StrNax.StrActiveX.WinFacturaEditar(IdDoc, True, NXE.CFG_EsContable)
                Case "AC"
                    Call NXE.StrNax.AlbNexusEditar(IdDoc, True)
                Case Else
                    MsgBox("Tipo de documento incorrecto:" & TipoDoc)
            End Select
        Catch ex As Exception
            SW.Util.MostrarError(ex, "")
        End Try
    End Sub
    ''' <summary>
    ''' Reads the first selected LvLog row. Sub-items 1 to 4 hold company, document id, internal
    ''' number and type code. It returns False when nothing is selected or the id is not positive.
    ''' The ByRef outputs may already be filled even then, so callers must check the result first.
    ''' </summary>
    Private Function DimeDoc(ByRef Empresa As String, ByRef TipoDoc As String, ByRef IdDoc As Integer, Optional ByRef NumInterno As Integer = 0) As Boolean
        Try
            If LvLog.SelectedItems.Count <= 0 Then Exit Function
            Empresa = LvLog.SelectedItems(0).SubItems(1).Text
            IdDoc = LvLog.SelectedItems(0).SubItems(2).Text.A_Integer(False)
            NumInterno = LvLog.SelectedItems(0).SubItems(3).Text.A_Integer(False)
            TipoDoc = LvLog.SelectedItems(0).SubItems(4).Text
            If IdDoc <= 0 Then Exit Function
            Return True
        Catch ex As Exception
            SW.Util.MostrarError(ex, "")
        End Try
    End Function

    ''' <summary>
    ''' Also needs a non-zero internal number, because that number is what AsientoNexusEditar
    ''' receives as the entry to open.
    ''' </summary>
    Private Sub TSB_VerAsiento_Click(sender As Object, e As EventArgs) Handles TSB_VerAsiento.Click
        Try
            Dim Empresa As String = ""
            Dim TipoDoc As String = ""
            Dim IdDoc As Integer = 0
            Dim NumInterno As Integer = 0
            If DimeDoc(Empresa, TipoDoc, IdDoc, NumInterno) = False Then Exit Sub
            If Empresa = "" Then Exit Sub
            If NumInterno = 0 Then Exit Sub

            If Empresa <> NXE.StrNax.StrActiveX.EmpresaActiva Then
                MsgBox("Debe seleccionar la empresa " & Empresa & " para editar el asiento")
                Exit Sub
            End If
            NXE.StrNax.AsientoNexusEditar(NumInterno)

        Catch ex As Exception
            SW.Util.MostrarError(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Same company check as the other toolbar buttons. The cartera number is then looked up from
    ''' the row's document id, not from its internal number.
    ''' </summary>
    Private Sub TSB_VerCartera_Click(sender As Object, e As EventArgs) Handles TSB_VerCartera.Click
        Try
            Dim Empresa As String = ""
            Dim TipoDoc As String = ""
            Dim IdDoc As Integer = 0
            Dim NumInterno As Integer = 0
            If DimeDoc(Empresa, TipoDoc, IdDoc, NumInterno) = False Then Exit Sub
            If Empresa = "" Then Exit Sub
            If Empresa <> NXE.StrNax.StrActiveX.EmpresaActiva Then
                MsgBox("Debe seleccionar la empresa " & Empresa & " para editar la cartera")
                Exit Sub
            End If
            Dim NumCartera As Decimal = NXE.StrNax.StrActiveX.Cartera.FraDimeNumCartera(IdDoc, True)
            NXE.StrNax.CarteraNexusEditar(NumCartera)
        Catch ex As Exception
            SW.Util.MostrarError(ex, "")
        End Try
    End Sub
    ''' <summary>
    ''' With no selection all three buttons go off. Otherwise the document button is always on, and
    ''' entry and cartera are on only for FC and FV rows, matching what LTipoDoc_TextChanged shows
    ''' on the form.
    ''' </summary>
    Private Sub LvLog_SelectedIndexChanged(sender As Object, e As EventArgs) Handles LvLog.SelectedIndexChanged
        Try
            If LvLog.SelectedItems.Count = 0 Then
                TSB_VerDoc.Enabled = False
                TSB_VerAsiento.Enabled = False
                TSB_VerCartera.Enabled = False
                Exit Sub
            End If

            TSB_VerDoc.Enabled = True

            Select Case LvLog.SelectedItems(0).SubItems(4).Text
                Case "FC", "FV"
                    TSB_VerAsiento.Enabled = True
                    TSB_VerCartera.Enabled = True
                Case Else
                    TSB_VerAsiento.Enabled = False
                    TSB_VerCartera.Enabled = False
            End Select
        Catch ex As Exception
            SW.Util.MostrarError(ex, "")
        End Try
    End Sub
    Private Sub BAbrirDoc_Click(sender As Object, e As EventArgs) Handles BAbrirDoc.Click
        AbrirUltimoDocumento()
    End Sub
    Private Sub BVerAsiento_Click(sender As Object, e As EventArgs) Handles BVerAsiento.Click
        VerAsiento()
    End Sub
    Private Sub BVerCartera_Click(sender As Object, e As EventArgs) Handles BVerCartera.Click
        VerCartera()
    End Sub
    ''' <summary>
    ''' The null-conditional calls skip the editor quietly when NXE or StrNax is Nothing; an empty
    ''' supplier code returns before that.
    ''' </summary>
    Private Sub LProveedor_Click(sender As Object, e As EventArgs) Handles LProveedor.Click
        Try
            If LProveedor.Text = "" Then Exit Sub
            NXE?.StrNax?.ProveedorNexusEditar(LProveedor.Text)
        Catch ex As Exception
            SW.Util.MostrarError(ex, "")
        End Try
    End Sub
    ''' <summary>
    ''' LCantidad and LPrecio show the interpreted number only while focus is in the quantity or
    ''' price column; CellLeave hides them again.
    ''' </summary>
    Private Sub StrGrLineas_CellEnter(sender As Object, e As DataGridViewCellEventArgs) Handles StrGrLineas.CellEnter
        Try
            Select Case e.ColumnIndex
                Case _ColCantidad
                    LCantidad.Visible = True
                Case _ColPrecio
                    LPrecio.Visible = True
            End Select
        Catch ex As Exception
        End Try
    End Sub
    Private Sub StrGrLineas_CellLeave(sender As Object, e As DataGridViewCellEventArgs) Handles StrGrLineas.CellLeave
        Try
            Select Case e.ColumnIndex
                Case _ColCantidad
                    LCantidad.Visible = False
                    ' Leaving an empty quantity cell sets it to 1, so a line never keeps a blank
                    ' quantity. The new value is then handled like any other change to the cell.
                    If StrGrLineas.Texto(e.ColumnIndex, e.RowIndex) = "" Then StrGrLineas.StrGr.Item(e.ColumnIndex, e.RowIndex).Value = 1
                Case _ColPrecio
                    LPrecio.Visible = False
            End Select
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Gets the purchase price for the row's article and quantity from supplier, tariff and
    ''' document date, falling back to Now when LFecha holds no date. A zero price leaves the
    ''' existing price in place. Discounts are written only into visible discount columns, and
    ''' written even when they are zero.
    ''' </summary>
    Private Function PonPrecioCompra(ByVal Fila As Integer) As Boolean
        Try
            Dim Tarifa As String = LTarifa.Text
            Dim Fecha As Date
            If IsDate(LFecha.Text) Then Fecha = CDate(LFecha.Text) Else Fecha = Now
            Dim Proveedor As String = LProveedor.Text
            Dim Articulo As String = StrGrLineas.Texto(_ColCodigo, Fila)
            Dim Cantidad As Double = StrGrLineas.ValorD(_ColCantidad, Fila)
            Dim Dto1, Dto2, Dto3, Dto4 As Double
            Dim PrecioCompra As Double = NXE.StrNax.DB_PrecioCompra(NXE.DbEmpresa, Proveedor, Tarifa, Articulo, Fecha, Cantidad, NXE.GEN_Moneda, Dto1, Dto2, Dto3, Dto4)
            If PrecioCompra <> 0 Then StrGrLineas.StrGr.Rows(Fila).Cells(_ColPrecio).Value = PrecioCompra
            If StrGrLineas.StrGr.Columns(_ColDto1).Visible = True Then StrGrLineas.StrGr.Rows(Fila).Cells(_ColDto1).Value = Dto1
            If StrGrLineas.StrGr.Columns(_ColDto2).Visible = True Then StrGrLineas.StrGr.Rows(Fila).Cells(_ColDto2).Value = Dto2
            If StrGrLineas.StrGr.Columns(_ColDto3).Visible = True Then StrGrLineas.StrGr.Rows(Fila).Cells(_ColDto3).Value = Dto3
            If StrGrLineas.StrGr.Columns(_ColDto4).Visible = True Then StrGrLineas.StrGr.Rows(Fila).Cells(_ColDto4).Value = Dto4
            Return True
        Catch ex As Exception
            SW.Util.MostrarError(ex, "")
        End Try
    End Function
    ''' <summary>
    ''' Handles every change in the line grid. When called from CellTextChanged while the cell is in
    ''' edit mode, it reads the editor's live text. Otherwise it reads the stored cell text and
    ''' clears Editando. This lets the number columns decide whether they may rewrite the cell.
    ''' </summary>
    Private Function ProcesarCambioCelda(ByVal Columna As Integer, ByVal Fila As Integer, ByVal Editando As Boolean) As Boolean
        Try
            Dim Texto As String = ""
            If Editando And StrGrLineas.StrGr.IsCurrentCellInEditMode Then
                Texto = StrGrLineas.StrGr.EditingControl.Text
            Else
                Texto = StrGrLineas.Texto(Columna, Fila)
                Editando = False
            End If
            Select Case Columna
                Case _ColCodigo
                    Dim proveedor As String = LProveedor.Text
                    ' The article is read from the stored code cell rather than from Texto. If the
                    ' lookup fails, the empty and zero defaults are still written, which clears
                    ' name, account, discounts, price and tax type on the row.
                    Dim articulo As String = StrGrLineas.Texto(_ColCodigo, Fila)
                    Dim tipiva As String = "", cuenta As String = "", nomart As String = ""
                    Dim Dto1 As Double = 0, Dto2 As Double = 0, Dto3 As Double = 0, Dto4 As Double = 0, PrecioCompra As Double = 0, CodPresentacion As String = ""
                    Dim dia As Date
                    If NXE.StrNax.DB_ArticuloProDimeDatosCompra(NXE.DbEmpresa, proveedor, articulo, nomart, cuenta, tipiva, Dto1, Dto2, Dto3, Dto4, PrecioCompra) = True Then
                        If IsDate(LFecha.Text) Then dia = CDate(LFecha.Text) Else dia = Now
                        ' The article's tax type is mapped to the one that applies on the document
                        ' date, or today when LFecha is not a date.
                        tipiva = StrA3.CnxNax.DB_CalculaCorrespondenciaTipIva(NXE.DbEmpresa, tipiva, dia)
                    Else
                    End If
                    LNomArt.Text = nomart
                    With StrGrLineas.StrGr.Rows(Fila)
                        .Cells(_ColLinea).Value = Fila + 1
                        .Cells(_ColNombre).Value = nomart
                        .Cells(_ColCuenta).Value = cuenta
                        .Cells(_ColDto1).Value = Dto1
                        .Cells(_ColDto2).Value = Dto2
                        .Cells(_ColDto3).Value = Dto3
                        .Cells(_ColDto4).Value = Dto4
                        .Cells(_ColPrecio).Value = PrecioCompra
                        .Cells(_ColTipIva).Value = tipiva
                    End With
                    ' Runs after the defaults are written, so a non-zero supplier or tariff price
                    ' replaces the article's own purchase price.
                    Call PonPrecioCompra(Fila)
                Case _ColCuenta
                    Select Case Texto
                        Case ""
                            ' The search cell is coloured salmon while the line has no account and
                            ' green once it has one, so missing accounts can be seen at a glance.
                            StrGrLineas.StrGr.Item(_ColBuscar, Fila).Style.BackColor = Color.LightSalmon
                        Case Else
                            StrGrLineas.StrGr.Item(_ColBuscar, Fila).Style.BackColor = Color.LightGreen
                    End Select
                Case _ColBuscar
                    Dim CodArt As String = DimeCodArt(Texto)
                    ' Search text is turned into an article code. Writing that code into the code
                    ' cell triggers the code branch, which fills the rest of the line.
                    If CodArt <> "" Then StrGrLineas.StrGr.Item(_ColCodigo, Fila).Value = CodArt
                Case _ColCantidad, _ColPrecio, _ColDto1, _ColDto2, _ColDto3, _ColDto4
                    Select Case Columna
                        Case _ColCantidad
                            ' Typed shorthand is normalised by InterpretaNumero. If the result
                            ' differs and is not zero, and the user is not editing, the normalised
                            ' value is written back and the method stops. That write arrives here
                            ' again with matching text and then recalculates. While the user is
                            ' editing, the editor text is left alone and only the label shows the
                            ' value.
                            LCantidad.Text = InterpretaNumero(Texto).ToString
                            If LCantidad.Text <> Texto And LCantidad.Text.A_Double(False) <> 0 Then
                                If Editando = False Then
                                    StrGrLineas.StrGr.Item(_ColCantidad, Fila).Value = LCantidad.Text
                                    Exit Function
                                End If
                            End If
                            ' A quantity change asks for a new price only when the NXE setting for
                            ' it is on, because the price can depend on quantity.
                            If NXE.GEN_BuscarPrecioCompraAlCambiarUnidades = True Then Call PonPrecioCompra(Fila)
                        Case _ColPrecio
                            LPrecio.Text = InterpretaNumero(Texto).ToString
                            If LPrecio.Text <> Texto And LPrecio.Text.A_Double(False) <> 0 Then
                                If Editando = False Then
                                    StrGrLineas.StrGr.Item(_ColPrecio, Fila).Value = LPrecio.Text
                                    Exit Function
                                End If
                            End If
                    End Select
                    Dim Cantidad As Double = StrGrLineas.ValorD(_ColCantidad, Fila)
                    Dim Precio As Double = StrGrLineas.ValorD(_ColPrecio, Fila)
                    ' The amount is rounded to two decimals by formatting and parsing it back.
                    ' Quantity 2 at price 10.5 gives 21.00.
                    Dim Importe As Double = CDbl(Format(Cantidad * Precio, "0.00"))
                    StrGrLineas.StrGr.Item(_ColImporte, Fila).Value = Format(Importe, "#,###,##0.00")
                    Dim Dto1 As Double = StrGrLineas.ValorD(_ColDto1, Fila)
                    Dim Dto2 As Double = StrGrLineas.ValorD(_ColDto2, Fila)
                    Dim Dto3 As Double = StrGrLineas.ValorD(_ColDto3, Fila)
                    Dim Dto4 As Double = StrGrLineas.ValorD(_ColDto4, Fila)
                    ' Discounts compound rather than add up. An amount of 100 with 10 and 5 gives
                    ' 100 × 0.90 × 0.95 = 85.50, an effective 14.5%, not 15%.
                    Dim Base As Double = Importe * (1 - Dto1 / 100) * (1 - Dto2 / 100) * (1 - Dto3 / 100) * (1 - Dto4 / 100)
                    StrGrLineas.StrGr.Item(_ColBase, Fila).Value = Format(Base, "#,###,##0.00")
                    Call SumaLineas()
                Case _ColTipIva
                    Dim TipIva As String = StrGrLineas.Texto(_ColTipIva, Fila)
                    ' A new tax type fetches its percentage from the company database, then totals
                    ' are recomputed because the VAT of the line changed.
                    StrGrLineas.StrGr.Rows(Fila).Cells(_ColPorcIva).Value = NXE.StrNax.DB_IvaDimePorcentaje(NXE.DbEmpresa, TipIva)
                    Call SumaLineas()
            End Select
        Catch ex As Exception
            SW.Util.MostrarError(ex, "")
        End Try
    End Function
    ''' <summary>
    ''' Fires while typing, so the labels and amounts can follow the editor text before the value is
    ''' committed.
    ''' </summary>
    Private Sub StrGrLineas_CellTextChanged(sender As Object, e As DataGridViewCellEventArgs) Handles StrGrLineas.CellTextChanged
        ProcesarCambioCelda(e.ColumnIndex, e.RowIndex, True)
    End Sub
    ''' <summary>
    ''' Fires for committed values, including those written by code, which is how the write-backs
    ''' above are recalculated.
    ''' </summary>
    Private Sub StrGrLineas_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles StrGrLineas.CellValueChanged
        ProcesarCambioCelda(e.ColumnIndex, e.RowIndex, False)
    End Sub
    ''' <summary>
    ''' Adds the stored base and the VAT of every row, including any empty row, which counts as
    ''' zero. VAT is worked out per line, so a base of 100 at 21% adds 21, and the labels show
    ''' 100.00, 21.00 and 121.00.
    ''' </summary>
    Private Function SumaLineas() As Boolean
        Try
            Dim SumaBase, SumaIva As Double
            SumaBase = 0
            SumaIva = 0
            For n As Integer = 0 To StrGrLineas.StrGr.Rows.Count - 1
                Dim Base As Double = StrGrLineas.ValorD(_ColBase, n)
                Dim PorcIva As Double = StrGrLineas.ValorD(_ColPorcIva, n)
                Dim Iva As Double = Base * PorcIva / 100
                SumaBase += Base
                SumaIva += Iva
            Next
            LBase.Text = Format(SumaBase, "#,###,##0.00")
            LIva.Text = Format(SumaIva, "#,###,##0.00")
            LTotal.Text = Format(SumaBase + SumaIva, "#,###,##0.00")
        Catch ex As Exception
            SW.Util.MostrarError(ex, "")
        End Try
    End Function
    ''' <summary>
    ''' Searches the current supplier's article references first and returns that match when at
    ''' least one record is found. Otherwise it searches the general article list. NRegistros
    ''' reports the count of the last search, and the result is "" when NXE is Nothing or an error
    ''' is shown.
    ''' </summary>
    Private Function DimeCodArt(ByVal Dato As String, Optional ByRef NRegistros As Integer = 0) As String
        Try
            If NXE Is Nothing Then Return ""
            Dim RefArticulo As String = ""
            NRegistros = NXE.DimeArticuloPro(LProveedor.Text, Dato, RefArticulo, "")
            If NRegistros > 0 Then Return RefArticulo
            NRegistros = NXE.DimeArticulo(Dato, RefArticulo, "")
            Return RefArticulo
        Catch ex As Exception
            SW.Util.MostrarError(ex, "")
            Return ""
        End Try
    End Function
End Class

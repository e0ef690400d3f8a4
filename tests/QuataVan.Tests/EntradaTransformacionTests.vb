Imports System.Reflection
Imports System.Runtime.ExceptionServices
Imports DevExpress.XtraEditors
Imports StrDX
Imports StrTrazaCore

''' <summary>FEntradaTransformacion from FormProduccion (raw material entering a line's lot, waste weighed), and the lot rules it rests on.</summary>
Public Class EntradaTransformacionTests

    Public Sub New()
        ' Fails each test at construction when the main window was never created, before any
        ' helper tries to press a button on its ribbon.
        Assert.NotNull(Principal)
    End Sub

    ''' <summary>
    ''' Opens the window from the ribbon as the user does (the transformation entry's line leader chosen first), runs act in it and
    ''' closes it; all on the UI thread, as the windows are the UI thread's.
    ''' </summary>
    Friend Shared Sub EnVentana(Of T As Form)(boton As String, act As Action(Of T))
        ' An exception thrown by act inside the UI-thread handler would not reach the test, so it
        ' is kept here and thrown again once Run returns.
        Dim err As Exception = Nothing
        Run(Sub()
                ' Only FEntradaTransformacion asks for its line leader first; the list titled
                ' "Seleccione mando" gets its BAceptar pressed, registered before the ribbon is
                ' pressed so it is answered when it shows.
                If GetType(T) Is GetType(FEntradaTransformacion) Then Responder(Of FGridLista)(Sub(g) Buscar(Of SimpleButton)(g, "BAceptar").PerformClick(), Function(g) g.Text = "Seleccione mando")
                Responder(Of T)(Sub(f)
                                    Try
                                        act(f)
                                    Catch e As Exception
                                        err = e
                                    End Try
                                    ' The window is closed even when act failed, so a failing test
                                    ' does not leave it open for the next one.
                                    f.Close()
                                End Sub, Function(f) Obtener(Of Boolean)(f, "_formCargado") AndAlso Not Application.OpenForms.OfType(Of FGridLista)().Any(Function(g) g.Visible))
                Pulsar(Principal, boton)
            End Sub)
        ' Capture(...).Throw() rethrows on the test's thread with the original stack trace, so an
        ' assertion failing inside act reports its own place.
        If err IsNot Nothing Then ExceptionDispatchInfo.Capture(err).Throw()
    End Sub

    ''' <summary>Reads a code with the scanner into the window's ID box (it ends with Enter).</summary>
    Friend Shared Sub Escanear(f As Form, codigo As String)
        Dim t = Obtener(Of Control)(f, "TId")
        t.Text = codigo
        ' OnKeyDown is protected, so it is invoked by reflection with Enter, the key the scanner
        ' ends each code with, to set off the window's own handling of the scan.
        t.GetType().GetMethod("OnKeyDown", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(t, {New KeyEventArgs(Keys.Enter)})
        Pump(100)
    End Sub

    Private Shared Function Elemento(id As String, ParamArray columnas As String()) As String()
        Dim r = QV.Core.Empresa.ProduccionElementos(id)
        ' A DBNull column gives "" through ToString, so an empty lot compares as "" (as in
        ' LoteBloqueadoNoEntra, which expects {"Almacen", ""}).
        Return columnas.Select(Function(c) r(c).ToString()).ToArray()
    End Function

    <Fact>
    Public Sub EntraPorSsccEnElLoteDeLaLineaYOtroDespieceCambiaDeLote()
        Dim avisos As New List(Of String)
        EnVentana(Of FEntradaTransformacion)("BBI_EntradaTransformacion",
            Sub(f)
                ' The line is scanned first; the later scans are checked against line C21.
                Escanear(f, "L-C21")
                Escanear(f, "384360200000000035")
                avisos.Add(Obtener(Of LabelControl)(f, "LInfoOK").Text)
                Escanear(f, "0000000000012")
                avisos.Add(Obtener(Of LabelControl)(f, "LInfoOK").Text & " " & Obtener(Of LabelControl)(f, "LLoteDestino").Text)
                ' A pallet of several raw-material elements asks which one enters; cancelled, none does.
                Responder(Of FGridLista)(Sub(g)
                                             avisos.Add(g.Text)
                                             g.DialogResult = DialogResult.Cancel
                                         End Sub, Function(g) g.Text = "Seleccione el ID")
                ResponderMensaje(DialogResult.OK, Sub(m) avisos.Add(Obtener(Of String)(m, "msgbox_text")))
                Escanear(f, "384360200000000042")
            End Sub)
        ' After the first scan, element 0000000000011 is bound for Transformacion with lot L21001,
        ' its orders, line C21 and final article 1001.
        Assert.Equal({"Transformacion", "L21001", "OPC-0000001", "OT-0000001", "C21", "1001"},
                     Elemento("0000000000011", "DESTINO", "Lote2Destino", "OpDestino", "OtDestino", "LineaProdDestino", "CodArticuloFinal"))
        ' The lot created by the second scan is read back from the element, since its code is
        ' generated at run time.
        Dim nuevo = Elemento("0000000000012", "Lote2Destino")(0)
        ' The notices in order: the first entry, the second with the new lot shown in
        ' LLoteDestino, the selection list's title, then the message after cancelling.
        Assert.Equal({"OK - Línea C21", "OK - Línea C21 " & nuevo, "Seleccione el ID", "CANCELADO"}, avisos.ToArray())
        Assert.Equal({"Almacen"}, Elemento("0000000000013", "DESTINO"))
        ' IdMpCambioLote is element 0000000000012, the element whose entry created the lot.
        Dim lote = QV.Core.Db.GetDataRow("SELECT LoteDes, LineaProduccion, OrdenTrabajo, CodArtFinal, IdMpCambioLote FROM P_Lotes WHERE Lote='" & nuevo & "'")
        Assert.Equal({"LD0102", "C21", "OT-0000001", "1001", "0000000000012"}, lote.ItemArray.Select(Function(v) v.ToString()).ToArray())
        ' The lot code starts with the year's last digit and the three-digit day of the year: day
        ' 45 of a year ending in 6 gives "6045".
        Assert.Equal(Right(Date.Today.Year.ToString(), 1) & Date.Today.DayOfYear.ToString("000"), nuevo.Substring(0, 4))
    End Sub

    <Fact>
    Public Sub LoteBloqueadoNoEntra()
        ' Starting at True makes the assertion prove that LInfoOK was hidden after the blocked
        ' element was scanned.
        Dim info = True
        EnVentana(Of FEntradaTransformacion)("BBI_EntradaTransformacion",
            Sub(f)
                Escanear(f, "L-C21")
                Escanear(f, "0000000000014")
                info = Obtener(Of LabelControl)(f, "LInfoOK").Visible
            End Sub)
        Assert.False(info)
        Assert.Equal({"Almacen", ""}, Elemento("0000000000014", "DESTINO", "Lote2Destino"))
    End Sub

    <Fact>
    Public Sub MermaPesadaEnLaBasculaYEtiquetada()
        ' Labels printed before the test are counted so EtiquetaTras(n) checks one printed during
        ' it.
        Dim n = Impresas().Length
        Dim mermas As String() = Nothing
        EnVentana(Of FEntradaTransformacion)("BBI_EntradaTransformacion",
            Sub(f)
                Obtener(Of DevExpress.XtraTab.XtraTabControl)(f, "XtraTabC").SelectedTabPage = Obtener(Of DevExpress.XtraTab.XtraTabPage)(f, "XtraTabPageLog")
                Dim v = CType(Obtener(Of DevExpress.XtraGrid.GridControl)(f, "GridLog").MainView, DevExpress.XtraGrid.Views.Grid.GridView)
                ' First throws if element 0000000000002 is not in the log grid, failing the test
                ' there.
                v.FocusedRowHandle = Enumerable.Range(0, v.RowCount).First(Function(i) v.GetDataRow(i)("Id").ToString() = "0000000000002")
                Responder(Of FPesajeProducto)(Sub(p)
                                                  ClXtraEditors.ComboBoxEdit.Situar(Obtener(Of ComboBoxEdit)(p, "CoArticulo"), "9901")
                                                  Obtener(Of Button)(p, "BPesoBruto").PerformClick()
                                                  ' CStr formats 2.5 in the current culture, the same
                                                  ' culture the window reads its tare text in.
                                                  Obtener(Of ComboBox)(p, "CoTara").Text = CStr(2.5D)
                                                  Obtener(Of SimpleButton)(p, "BGrabar").PerformClick()
                                              End Sub)
                Obtener(Of SimpleButton)(f, "BLogMermas").PerformClick()
                Obtener(Of DevExpress.XtraTab.XtraTabControl)(f, "XtraTabC").SelectedTabPage = Obtener(Of DevExpress.XtraTab.XtraTabPage)(f, "XtraTabPageLogMermas")
                mermas = Filas(Obtener(Of DevExpress.XtraGrid.GridControl)(f, "GridMermas")).Select(Function(r) r("Id").ToString()).ToArray()
            End Sub)
        ' The highest ID among elements of article 9901 is taken as the waste element just saved.
        Dim id = QV.Core.Db.GetQueryValue_s("SELECT MAX(ID) FROM ELEM_RECEPCION WHERE COD_ARTICULO='9901'")
        Assert.Equal({"Almacen", "OPC-0000001", "OT-0000001", "C21", "1001"}, Elemento(id, "DESTINO", "OpOrigen", "OtOrigen", "LineaProduccion", "CodArticuloFinal"))
        Dim e = QV.Core.Empresa.ProduccionElementos(id)
        ' Net weight is gross minus tare; with Peso at 100 it would have to be 97.5.
        Assert.Equal(Peso - 2.5D, QV.Core.Db.GetValue_decimal(e("PESO_BRUTO")) - QV.Core.Db.GetValue_decimal(e("TARA")))
        Assert.Contains(id, mermas)
        Dim etiqueta = EtiquetaTras(n)
        Assert.Contains("ID: " & id, etiqueta)
        Assert.Contains("Neto: " & Format(Peso - 2.5D, "0.00") & " kg", etiqueta)
    End Sub

    <Fact>
    Public Sub ElLoteDeOtroDiaCambiaAunqueElDespieceSeaElMismo()
        Dim lotes = QV.Core.Empresa.Produccion.Lotes
        Dim dd As New __Core.DatosTrazabilidad With {.Lote = "LD0301", .PaisOrigen = "ES", .PaisCrianza = "ES", .PaisSacrificio = "ES", .CodArtFinal = "1002"}
        Dim lote = "", idLote = 0, fila As DataRow = Nothing
        ' No lot exists yet for OT-0000002 on line C22 with this data, so a change is reported;
        ' fila is filled by reference.
        Assert.True(lotes.CriteriosCambioLote.HayCambioLote("OT-0000002", "C22", dd, lote, fila))
        ' lote and idLote come back by reference with the generated lot.
        Assert.True(lotes.GenerarNuevoLote("CYE", "", "C22", dd, "OPC-0000001", "OT-0000002", "", lote, idLote))
        ' With the same data and the lot now created, no change is reported and fila is the lot's
        ' own row.
        Assert.False(lotes.CriteriosCambioLote.HayCambioLote("OT-0000002", "C22", dd, "", fila))
        Assert.Equal(idLote, QV.Core.Db.GetValue_int(fila("IdLote")))
        ' Only the date moves back one day; every other criterion stays the same, and the check
        ' reports a change again.
        QV.Core.Db.ExecuteWithParameters("UPDATE P_Lotes SET Fecha=@p0 WHERE IdLote=@p1", Date.Today.AddDays(-1), idLote)
        Assert.True(lotes.CriteriosCambioLote.HayCambioLote("OT-0000002", "C22", dd, "", fila))
    End Sub

    <Theory>
    <InlineData("1001", True)>
    <InlineData("9901", False)>
    Public Sub SoloEntraLaMateriaPrimaDeLaFormulaDeLaPlu(plu As String, entra As Boolean)
        ' The criteria are one condition per line, joined by vbNewLine; only PLU 1001, whose
        ' recipe holds raw material 9001, passes.
        Assert.Equal(entra, QV.Core.Empresa.Produccion.Restricciones.ComprobarRestricciones("CYE_ET", "0000000000013", "CodArticuloMP='9001'" & vbNewLine & "PLU='" & plu & "'"))
    End Sub

End Class

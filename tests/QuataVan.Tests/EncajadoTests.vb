Imports System.IO
Imports DevExpress.XtraEditors
Imports StrTrazaCore
Imports AppPLCsToSTR

<CollectionDefinition("Línea de encajado")>
Public Class LineaEncajadoColeccion
    Implements ICollectionFixture(Of LineaEncajado)
End Class

''' <summary>
''' The jobs of FEncajado, opened from FormProduccion (Encajado) on the seeded line 21: a pallet made by hand, another by
''' the robot palletiser whose PLC is the stand-in, the boxes its camera reads, and what goes wrong.
''' </summary>
<Collection("Línea de encajado")>
Public Class EncajadoTests
    Implements IDisposable

    Private ReadOnly _l As LineaEncajado

    Public Sub New(l As LineaEncajado)
        _l = l
        LineaEncajado.Empezar()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        LineaEncajado.Terminar()
    End Sub

    ''' <summary>Encajado on line 21, by hand or with the robot (whose PLC has no pallet on it), once its work order shows.</summary>
    Friend Shared Function Abrir(robot As Boolean) As FEncajado
        Run(Sub() LineaEncajado.Contestar(LineaEncajado.Elegir("LineaProduccion", "C21"), LineaEncajado.Boton(If(robot, DialogResult.Yes, DialogResult.No))))
        LineaEncajado.Lanzar(Sub() Pulsar(Principal, "BBI_Encajado"))
        LineaEncajado.Esperar(Function() LineaEncajado.Ventana(Of FEncajado)() IsNot Nothing AndAlso Obtener(Of Control)(LineaEncajado.Ventana(Of FEncajado)(), "LOT").Text = "OT-0000001")
        Return Run(Function() LineaEncajado.Ventana(Of FEncajado)())
    End Function

    Private Shared Function Texto(f As Form, control As String) As String
        Return Run(Function() Obtener(Of Control)(f, control).Text)
    End Function

    ''' <summary>Presses the button; its windows are answered in order.</summary>
    Private Shared Sub Apretar(f As Form, boton As String, ParamArray respuestas As Action(Of Form)())
        Run(Sub()
                LineaEncajado.Contestar(respuestas)
                Obtener(Of SimpleButton)(f, boton).PerformClick()
            End Sub)
    End Sub

    <Fact>
    Public Sub PaletManualConSusCajasLoteYEtiqueta()
        Dim f = Abrir(False)
        ' The lot: the witness's lot sent anew to line 21's labeller (after typing the second shown).
        Apretar(f, "BBuscarLote", LineaEncajado.Escribir("{n}"), LineaEncajado.Elegir("Lote", "L21001"), LineaEncajado.Boton(DialogResult.OK), LineaEncajado.Boton(DialogResult.OK))
        Assert.Equal("L21001", Texto(f, "TLote"))
        Dim envio = Directory.GetFiles(_l.Bizerba).Select(Function(a) File.ReadAllLines(a)(1)).Last()
        Assert.StartsWith(Texto(f, "LEncoladoStr") & ";", envio)
        Assert.Contains(";L21001;1001;Lomo fileteado 500 g;8436020010019;" & Format(Date.Today, "dd/MM/yyyy") & ";", envio)
        ' F3: a pallet of 10 boxes and 80 units.
        Apretar(f, "BFinalizarPale", LineaEncajado.Escribir("10"), LineaEncajado.Escribir("80"))
        Dim palet = Texto(f, "LPaletStr")
        ' 8, the line's two digits, its counter and the wrapping recipe: a code the wrapping line can type.
        Assert.Matches("^821\d{5}021$", palet)
        Dim e = QV.Core.Db.GetDataTableWithParameters("SELECT NUM_BULTOS, CONT_ET, Lote2, COD_UBICACION, OtOrigen, USUBLOQUEO FROM ELEM_RECEPCION WHERE COD_PALET=@p0", palet).Rows.Cast(Of DataRow)().Single()
        Assert.Equal({"10", "80", "L21001", "PT01", "OT-0000001", ""}, e.ItemArray.Select(Function(x) x.ToString()).ToArray())
        Dim etiqueta As Func(Of String, Boolean) = Function(t) t.Contains(palet) AndAlso t.Contains("Lote: L21001") AndAlso t.Contains("Cajas: 10")
        Hasta(Function() _l.EtiquetasImpresas().Any(etiqueta))
        Assert.True(_l.EtiquetasImpresas().Any(etiqueta))
    End Sub

    ''' <summary>Encajado with the robot, once its PLC tells it is ready (state 3: Preparado), on the last glued lot.</summary>
    Private Function AbrirConElRobotPreparado() As FEncajado
        _l.EscribirTexto(LineaEncajado.DB_ROBOT, __Paletizador.PALET, 20, "")
        _l.EscribirInt(LineaEncajado.DB_ROBOT, __Paletizador.ESTADO, __Paletizador.Estados.Preparado)
        Dim f = Abrir(True)
        LineaEncajado.Esperar(Function() Obtener(Of Control)(f, "LEstadoRobot").Text = "Preparado")
        Apretar(f, "BUltimoEncolado")
        Return f
    End Function

    ''' <summary>
    ''' The robot starts the queued pallet, its camera reads a box of each lot given, it places the boxes given and finishes
    ''' it; once its label is out, the pallet's elements. Short of a full pallet, it is labelled by hand at the wrapping line,
    ''' under the code of recipe revision 0.
    ''' </summary>
    Private Function RobotHaceElPalet(f As FEncajado, palet As String, lotes As String(), cajas As Integer) As DataRow()
        _l.EscribirTexto(LineaEncajado.DB_ROBOT, __Paletizador.PALET, 20, palet)
        _l.EscribirInt(LineaEncajado.DB_ROBOT, __Paletizador.INICIADO, 1)
        LineaEncajado.Esperar(Function() Obtener(Of Control)(f, "LPaletRobot").Text = palet)
        For Each lote In lotes
            _l.EscribirTexto(LineaEncajado.DB_ROBOT, __Paletizador.QR, 100, "]C10108436020010019" & "10" & lote & ChrW(29) & "91C21")
            _l.EscribirInt(LineaEncajado.DB_ROBOT, __Paletizador.NO_LECTURA, 0)
            _l.EscribirInt(LineaEncajado.DB_ROBOT, __Paletizador.CAJA_ENTRANDO, 1)
            LineaEncajado.Esperar(Function() _l.LeerInt(LineaEncajado.DB_ROBOT, __Paletizador.CAJA_ENTRANDO) = 0)
        Next
        _l.EscribirInt(LineaEncajado.DB_ROBOT, __Paletizador.CAJAS, cajas)
        _l.EscribirInt(LineaEncajado.DB_ROBOT, __Paletizador.COLOCADAS, 1)
        LineaEncajado.Esperar(Function() Obtener(Of Control)(f, "LPaleCajasProd").Text = CStr(cajas))
        _l.EscribirTexto(LineaEncajado.DB_ROBOT, __Paletizador.PALET_FIN, 20, palet)
        _l.EscribirInt(LineaEncajado.DB_ROBOT, __Paletizador.CAJAS_FIN, cajas)
        _l.EscribirTexto(LineaEncajado.DB_ROBOT, __Paletizador.PALET, 20, "")
        _l.EscribirInt(LineaEncajado.DB_ROBOT, __Paletizador.FINALIZADO, 1)
        palet = palet.Remove(palet.Length - 1) & "0"
        LineaEncajado.Esperar(Function() _l.EtiquetasImpresas().Any(Function(t) t.Contains(palet) AndAlso t.Contains("Cajas: " & cajas)))
        Return QV.Core.Db.GetDataTableWithParameters("SELECT Lote2, NUM_BULTOS, CONT_ET, PESO_BRUTO, TaraCajas, USUBLOQUEO FROM ELEM_RECEPCION WHERE COD_PALET=@p0 ORDER BY ID", palet).Rows.Cast(Of DataRow)().ToArray()
    End Function

    <Fact>
    Public Sub PaletDelRobotSeFinalizaCuandoElPlcLoDice()
        ' The robot's state as its PLC tells it.
        Dim f = AbrirConElRobotPreparado()
        Dim pedido = Function() QV.Core.Db.GetDataRow("SELECT CajasProd, UnidadesProd FROM P_OrdenProdPt WHERE OrdenTrabajo='OT-0000001'").ItemArray.Select(Function(x) CInt(x)).ToArray()
        Dim antes = pedido()
        Apretar(f, "BFinalizarPale", LineaEncajado.Escribir("6"), LineaEncajado.Escribir("48"))
        ' Queued to the robot: order 1, the pallet's code, its boxes, the robot's box number, article and lot.
        Dim palet = _l.LeerTexto(LineaEncajado.DB_ROBOT, __Paletizador.ORDEN_PALET, 20)
        Assert.Equal(palet, Texto(f, "LPaletStr"))
        Assert.Equal({1, 6, 1}, {_l.LeerInt(LineaEncajado.DB_ROBOT, __Paletizador.ORDEN), _l.LeerInt(LineaEncajado.DB_ROBOT, __Paletizador.ORDEN_CAJAS), _l.LeerInt(LineaEncajado.DB_ROBOT, __Paletizador.ORDEN_CAJA_ROBOT)})
        Assert.Equal("1001L21001", _l.LeerTexto(LineaEncajado.DB_ROBOT, __Paletizador.ORDEN_ARTICULO, 20) & _l.LeerTexto(LineaEncajado.DB_ROBOT, __Paletizador.ORDEN_LOTE, 20))
        Assert.Equal("ROBOT_1", QV.Core.Db.GetQueryValue_s("SELECT USUBLOQUEO FROM ELEM_RECEPCION WHERE COD_PALET='" & palet & "'"))
        ' The order line counts the pallet when it ends, not when queued.
        Assert.Equal(antes, pedido())
        ' The robot starts it, its camera reads two boxes of lot L21001 and one of L21002, it places 5 boxes and finishes it.
        Dim e = RobotHaceElPalet(f, palet, {"L21001", "L21001", "L21002"}, 5)
        Assert.Equal(0, _l.LeerInt(LineaEncajado.DB_ROBOT, __Paletizador.FINALIZADO))
        ' An element a lot, free again, the last lot with the boxes and units left; each box's tare (0.45 kg) in TaraCajas of
        ' the first; each gross weight that of its units (0.5 kg) and tares, the pallet's (18.5 kg) on the first.
        Assert.Equal({"L21001:2:16", "L21002:3:24"}, e.Select(Function(r) r("Lote2").ToString() & ":" & r("NUM_BULTOS").ToString() & ":" & r("CONT_ET").ToString()))
        Assert.Equal({27.4D, 13.35D}, e.Select(Function(r) CDec(r("PESO_BRUTO"))))
        Assert.Equal(CDec(e(0)("NUM_BULTOS")) * 0.45D, CDec(e(0)("TaraCajas")))
        Assert.All(e, Sub(r) Assert.Equal("", r("USUBLOQUEO").ToString()))
        Assert.Equal("", Texto(f, "LPaletRobot"))
        ' The order line made the 5 boxes and 40 units the pallet ended with, and the window says so.
        Assert.Equal({antes(0) + 5, antes(1) + 40}, pedido())
        Assert.Equal(CStr(antes(0) + 5), Texto(f, "LPedCajasProd"))
    End Sub

    <Fact>
    Public Sub PaletDelRobotConMasCajasLeidasQuePuestasNoDaLotesSinCajas()
        Dim f = AbrirConElRobotPreparado()
        Apretar(f, "BFinalizarPale", LineaEncajado.Escribir("6"), LineaEncajado.Escribir("48"))
        ' The camera reads 3 boxes of each lot, the robot places 2: the first lot takes them, the second drops out.
        Dim e = RobotHaceElPalet(f, _l.LeerTexto(LineaEncajado.DB_ROBOT, __Paletizador.ORDEN_PALET, 20), {"L21001", "L21001", "L21001", "L21002", "L21002", "L21002"}, 2)
        Assert.Equal({"L21001:2:16:27.40"}, e.Select(Function(r) r("Lote2").ToString() & ":" & r("NUM_BULTOS").ToString() & ":" & r("CONT_ET").ToString() & ":" & CDec(r("PESO_BRUTO")).ToString("0.00", Globalization.CultureInfo.InvariantCulture)))
    End Sub

    <Fact>
    Public Sub PaletDelRobotDistintoDelDeStrSeFinalizaUnaSolaVez()
        Dim f = AbrirConElRobotPreparado()
        Dim antes = QV.Core.Db.GetDataRow("SELECT CajasProd, UnidadesProd, PalesProd, kgProd FROM P_OrdenProdPt WHERE OrdenTrabajo='OT-0000001'").ItemArray
        Apretar(f, "BFinalizarPale", LineaEncajado.Escribir("6"), LineaEncajado.Escribir("48"))
        ' The robot starts another pallet than the one STR queued (its element under the other code).
        Dim otro = Texto(f, "LPaletStr") & "9"
        QV.Core.Db.ExecuteWithParameters("UPDATE ELEM_RECEPCION SET COD_PALET=@p0 WHERE COD_PALET=@p1", otro, Texto(f, "LPaletStr"))
        _l.EscribirTexto(LineaEncajado.DB_ROBOT, __Paletizador.PALET, 20, otro)
        _l.EscribirInt(LineaEncajado.DB_ROBOT, __Paletizador.INICIADO, 1)
        LineaEncajado.Esperar(Function() Obtener(Of Control)(f, "LPaletRobot").Text = otro)
        ' Forced to finish: the robot's pallet is finished in STR with the boxes confirmed, and cancelled in the robot.
        Dim fin = Principal.BeginInvoke(New Action(Sub()
                                                       LineaEncajado.Contestar(LineaEncajado.Boton(DialogResult.OK), LineaEncajado.Escribir("6"), LineaEncajado.Escribir("48"))
                                                       Obtener(Of SimpleButton)(f, "BFinalizarRobot").PerformClick()
                                                   End Sub))
        Try
            Dim unaVez = fin.AsyncWaitHandle.WaitOne(15000)
            ' A second question for its boxes is closed unanswered, so that the test can end.
            If Not unaVez Then Run(Sub() Application.OpenForms.Cast(Of Form)().Where(Function(v) v.Modal AndAlso v IsNot f).ToList().ForEach(Sub(v) v.Close()))
            Assert.True(unaVez, "the pallet was asked to be finished again")
            Assert.Equal(2, _l.LeerInt(LineaEncajado.DB_ROBOT, __Paletizador.ORDEN))
            Assert.Equal(CInt(antes(0)) + 6, QV.Core.Db.GetQueryValue_int("SELECT CajasProd FROM P_OrdenProdPt WHERE OrdenTrabajo='OT-0000001'"))
        Finally
            ' The robot drops the cancelled pallet; the order line as it was, for the other tests.
            _l.EscribirTexto(LineaEncajado.DB_ROBOT, __Paletizador.PALET, 20, "")
            QV.Core.Db.ExecuteWithParameters("UPDATE P_OrdenProdPt SET CajasProd=@p0, UnidadesProd=@p1, PalesProd=@p2, kgProd=@p3 WHERE OrdenTrabajo='OT-0000001'", antes)
        End Try
    End Sub

    <Fact>
    Public Sub CajaQueLeeLaCamaraDelRobotSeDescifraEnSuArticuloYLote()
        _l.EscribirTexto(LineaEncajado.DB_ROBOT, __Paletizador.PALET, 20, "")
        Dim f = Abrir(True)
        ' A GS1-128 code as the camera reads it: symbology mark, GTIN of the unit, lot, GS, line of the labeller.
        _l.EscribirTexto(LineaEncajado.DB_ROBOT, __Paletizador.QR, 100, "]C10108436020010019" & "10L21001" & ChrW(29) & "91C21")
        _l.EscribirInt(LineaEncajado.DB_ROBOT, __Paletizador.NO_LECTURA, 0)
        _l.EscribirInt(LineaEncajado.DB_ROBOT, __Paletizador.CAJA_ENTRANDO, 1)
        LineaEncajado.Esperar(Function() Obtener(Of ListBoxControl)(f, "ListLotesPalet").Items.Count > 0)
        Assert.Equal({"L21001 x1"}, Run(Function() Obtener(Of ListBoxControl)(f, "ListLotesPalet").Items.Cast(Of Object)().Select(Function(x) x.ToString()).ToArray()))
    End Sub

    <Fact>
    Public Sub CajaDeOtroArticuloLeidaComoEnlaceDigitalAvisa()
        _l.EscribirTexto(LineaEncajado.DB_ROBOT, __Paletizador.PALET, 20, "")
        Dim f = Abrir(True)
        Dim vistos As New List(Of String)
        Run(Sub() LineaEncajado.Contestar(LineaEncajado.Boton(DialogResult.OK, vistos)))
        ' The camera's QR code as a GS1 Digital Link: a box of article 1002 (its GTIN), its lot and expiry date.
        _l.EscribirTexto(LineaEncajado.DB_ROBOT, __Paletizador.QR, 100, "https://qrs.cye.example.test/01/08436020010026/10/L21001000000/17/271231")
        _l.EscribirInt(LineaEncajado.DB_ROBOT, __Paletizador.NO_LECTURA, 0)
        _l.EscribirInt(LineaEncajado.DB_ROBOT, __Paletizador.CAJA_ENTRANDO, 1)
        LineaEncajado.Esperar(Function() vistos.Count > 0)
        Assert.Contains("COMPRUEBE EL PALET", vistos(0))
    End Sub

    <Fact>
    Public Sub SinLoteSeOfrecenLosLotesEncoladosDelDia()
        Dim f = Abrir(False)
        Dim lotes As String() = Nothing
        ' F3 with no lot: it says so and offers today's queued lots of the article; the one chosen is the pallet's.
        Apretar(f, "BFinalizarPale", LineaEncajado.Boton(DialogResult.OK), Sub(g)
                                                                              lotes = Filas(Buscar(Of DevExpress.XtraGrid.GridControl)(g, "GridLista")).Select(Function(r) r("LOTE").ToString()).ToArray()
                                                                              LineaEncajado.Elegir("LOTE", "L21001")(g)
                                                                          End Sub, LineaEncajado.Escribir("10"), LineaEncajado.Escribir("80"))
        Assert.Contains("L21001", lotes)
        Assert.Equal("L21001", QV.Core.Db.GetQueryValue_s("SELECT Lote2 FROM ELEM_RECEPCION WHERE COD_PALET='" & Texto(f, "LPaletStr") & "'"))
    End Sub

    <Fact>
    Public Sub ElPedidoSiguienteDeLaOrdenDeTrabajoSeMuestra()
        ' A second customer order of the work order, after PV-0001.
        QV.OrdenProdPt.Nuevo({"OrdenProd", "Plantilla", "Fase", "Linea", "Detalle", "Orden", "CodArticulo", "Unidades", "Cajas", "LineaProduccion", "OrdenTrabajo", "CodPedido", "LineaPedido", "Estado"},
                             {"OPC-0000001", "Corte", "1", 8, 1, 8, "1001", 80, 10, "C21", "OT-0000001", "PV-0002", 1, "OT_EnProduccion"})
        Try
            Dim f = Abrir(False)
            Dim primero = Texto(f, "LPlataforma")
            Apretar(f, "BPedSiguiente")
            Assert.Equal("00909-02", Texto(f, "LPlataforma"))
            Apretar(f, "BPedAnterior")
            Assert.Equal(primero, Texto(f, "LPlataforma"))
        Finally
            QV.Core.Db.ExecuteWithParameters("DELETE FROM P_OrdenProdPt WHERE OrdenProd=@p0 AND Linea=8", "OPC-0000001")
        End Try
    End Sub

    <Fact>
    Public Sub OtraOrdenDeTrabajoSeActivaYSeEncaja()
        ' A paused work order of the same order on line 21, for article 1002.
        QV.OrdenesTrabajo.Nuevo({"OrdenTrabajo", "Nombre", "Estado", "CodArticulo", "Fecha", "LineaProduccion", "Orden", "OrdenProd"},
                                {"OT-0000901", "Panceta en tiras 400 g", "Pausada", "1002", Date.Today, "C21", 2, "OPC-0000001"})
        QV.OrdenProdPt.Nuevo({"OrdenProd", "Plantilla", "Fase", "Linea", "Detalle", "Orden", "CodArticulo", "Unidades", "Cajas", "Peso_kg", "LineaProduccion", "OrdenTrabajo", "Estado"},
                             {"OPC-0000001", "Corte", "1", 9, 1, 9, "1002", 100, 10, 40, "C21", "OT-0000901", "OT_GENERADA"})
        Try
            Dim f = Abrir(False)
            Run(Sub()
                    Obtener(Of DevExpress.XtraTab.XtraTabControl)(f, "XtraTabC").SelectedTabPageIndex = 1
                    Dim v = CType(Obtener(Of DevExpress.XtraGrid.GridControl)(f, "GridOts").MainView, DevExpress.XtraGrid.Views.Grid.GridView)
                    v.FocusedRowHandle = Enumerable.Range(0, v.RowCount).First(Function(i) v.GetDataRow(i)("OrdenTrabajo").ToString() = "OT-0000901")
                End Sub)
            Apretar(f, "BActivarOTSeleccionada", LineaEncajado.Boton(DialogResult.OK))
            Assert.Equal({"OT-0000901", "1002"}, {Texto(f, "LOT"), Texto(f, "LCodArticulo")})
            Assert.Equal("Pausada", QV.OrdenesTrabajo.ValorCampo_s("OT-0000001", "Estado"))
        Finally
            QV.Core.Db.ExecuteWithParameters("DELETE FROM P_OrdenProdPt WHERE OrdenTrabajo=@p0", "OT-0000901")
            QV.Core.Db.ExecuteWithParameters("DELETE FROM P_OrdenTrabajo WHERE OrdenTrabajo=@p0", "OT-0000901")
            QV.Core.Db.ExecuteWithParameters("UPDATE P_OrdenTrabajo SET Estado='Activa' WHERE OrdenTrabajo=@p0", "OT-0000001")
        End Try
    End Sub

    <Fact>
    Public Sub PlcQueNoRespondeCierraElEncajadoAutomatico()
        Dim yml = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "StrTraza.yml")
        Dim antes = File.ReadAllText(yml)
        File.WriteAllText(yml, antes.Replace("PlcPaletizador1: 127.0.0.1:" & PuertoPlc, "PlcPaletizador1: 127.0.0.1:" & PuertoLibre()))
        Try
            Dim vistos As New List(Of String)
            Run(Sub() LineaEncajado.Contestar(LineaEncajado.Elegir("LineaProduccion", "C21"), LineaEncajado.Boton(DialogResult.Yes),
                                              LineaEncajado.Boton(DialogResult.OK, vistos), LineaEncajado.Boton(DialogResult.OK, vistos)))
            LineaEncajado.Lanzar(Sub() Pulsar(Principal, "BBI_Encajado"))
            LineaEncajado.Esperar(Function() vistos.Count = 2 AndAlso LineaEncajado.Ventana(Of FEncajado)() Is Nothing)
            Assert.Contains("no responde", vistos(0))
            Assert.Equal("Error conectando con el PLC", vistos(1))
        Finally
            File.WriteAllText(yml, antes)
        End Try
    End Sub

    <Fact>
    Public Sub PaletEnElRobotDeUnaOrdenYaFinalizadaSeCancelaEnElPlc()
        Dim db = QV.Core.Db
        db.Execute("INSERT INTO P_OrdenTrabajo (OrdenTrabajo, Nombre, Estado, CodArticulo, Fecha, LineaProduccion, OrdenProd) VALUES ('OT-0000099', 'Acabada', 'Finalizada', '1001', GETDATE(), 'C21', 'OPC-0000001')")
        db.Execute("INSERT INTO ELEM_RECEPCION (ID, COD_PALET, COD_ARTICULO, OpOrigen, OtOrigen, COD_PEDIDO_VENTA, LIN_PEDIDO) VALUES ('T000000000099', 'C21999999021', '1001', 'OPC-0000001', 'OT-0000099', 'PV-0001', 1)")
        Try
            _l.EscribirTexto(LineaEncajado.DB_ROBOT, __Paletizador.PALET, 20, "C21999999021")
            _l.EscribirInt(LineaEncajado.DB_ROBOT, __Paletizador.ORDEN, 0)
            Dim f = Abrir(True)
            Assert.Equal(2, _l.LeerInt(LineaEncajado.DB_ROBOT, __Paletizador.ORDEN))
            Assert.Equal("C21999999021", _l.LeerTexto(LineaEncajado.DB_ROBOT, __Paletizador.ORDEN_PALET, 20))
            _l.EscribirTexto(LineaEncajado.DB_ROBOT, __Paletizador.PALET, 20, "")
            Finally
            db.Execute("DELETE FROM ELEM_RECEPCION WHERE ID='T000000000099'")
            db.Execute("DELETE FROM P_OrdenTrabajo WHERE OrdenTrabajo='OT-0000099'")
        End Try
    End Sub

    <Fact>
    Public Sub CodigoGs1SeLeeIgualConParentesisQueEnBruto()
        Dim ean = QV.Core.Empresa.Produccion.Ean128
        Dim crudo = __Core.__Empresa.__Produccion.__Ean128.Leer("]d2" & "0118436020010016" & "17261231" & "10L21001" & ChrW(29) & "3103000500" & "91C22")
        Assert.Equal(crudo, __Core.__Empresa.__Produccion.__Ean128.Leer("(01)18436020010016(17)261231(10)L21001(3103)000500(91)C22"))
        Assert.Equal("L21001", crudo("10"))
        ' The box's GTIN (indicator 1) is the article of the unit's EAN-13.
        Dim articulo = "", lote = "", errores = "", linea = ""
        Assert.True(ean.DimeDatos("(01)18436020010016(10)L21001(91)C22", "", "", articulo, lote, errores, "", "", 0D, 0.0, "", "", "", "", "", "", "", "", "", "", "", linea, "", ""))
        Assert.Equal({"1001", "L21001", "C22"}, {articulo, lote, linea})
        Assert.False(ean.DimeDatos("(10)L21001", "", "", articulo, lote, errores, "", "", 0D, 0.0, "", "", "", "", "", "", "", "", "", "", "", linea, "", ""))
        Assert.Contains("GTIN", errores)
    End Sub

End Class

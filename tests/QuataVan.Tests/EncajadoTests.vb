Imports System.IO
Imports DevExpress.XtraEditors
Imports StrTrazaCore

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

    <Fact>
    Public Sub PaletDelRobotSeFinalizaCuandoElPlcLoDice()
        _l.EscribirTexto(LineaEncajado.DB_ROBOT, 2, 20, "")
        _l.EscribirInt(LineaEncajado.DB_ROBOT, 0, 3)
        Dim f = Abrir(True)
        ' The robot's state as its PLC tells it (3: Preparado).
        LineaEncajado.Esperar(Function() Obtener(Of Control)(f, "LEstadoRobot").Text = "Preparado")
        Apretar(f, "BUltimoEncolado")
        Apretar(f, "BFinalizarPale", LineaEncajado.Escribir("12"), LineaEncajado.Escribir("96"))
        ' Queued to the robot: order 1, the pallet's code, its boxes, the robot's box number, article and lot.
        Dim palet = _l.LeerTexto(LineaEncajado.DB_ROBOT, 162, 20)
        Assert.Equal(palet, Texto(f, "LPaletStr"))
        Assert.Equal({1, 12, 1}, {_l.LeerInt(LineaEncajado.DB_ROBOT, 160), _l.LeerInt(LineaEncajado.DB_ROBOT, 182), _l.LeerInt(LineaEncajado.DB_ROBOT, 184)})
        Assert.Equal("1001L21001", _l.LeerTexto(LineaEncajado.DB_ROBOT, 186, 20) & _l.LeerTexto(LineaEncajado.DB_ROBOT, 206, 20))
        Assert.Equal("ROBOT_1", QV.Core.Db.GetQueryValue_s("SELECT USUBLOQUEO FROM ELEM_RECEPCION WHERE COD_PALET='" & palet & "'"))
        ' The robot starts it, places its boxes and finishes it.
        _l.EscribirTexto(LineaEncajado.DB_ROBOT, 2, 20, palet)
        _l.EscribirInt(LineaEncajado.DB_ROBOT, 24, 1)
        LineaEncajado.Esperar(Function() Obtener(Of Control)(f, "LPaletRobot").Text = palet)
        _l.EscribirInt(LineaEncajado.DB_ROBOT, 22, 12)
        _l.EscribirInt(LineaEncajado.DB_ROBOT, 26, 1)
        LineaEncajado.Esperar(Function() Obtener(Of Control)(f, "LPaleCajasProd").Text = "12")
        _l.EscribirTexto(LineaEncajado.DB_ROBOT, 30, 20, palet)
        _l.EscribirInt(LineaEncajado.DB_ROBOT, 50, 12)
        _l.EscribirTexto(LineaEncajado.DB_ROBOT, 2, 20, "")
        _l.EscribirInt(LineaEncajado.DB_ROBOT, 28, 1)
        LineaEncajado.Esperar(Function() _l.EtiquetasImpresas().Any(Function(t) t.Contains(palet)))
        Assert.Equal(0, _l.LeerInt(LineaEncajado.DB_ROBOT, 28))
        Dim e = QV.Core.Db.GetDataTableWithParameters("SELECT NUM_BULTOS, CONT_ET, USUBLOQUEO FROM ELEM_RECEPCION WHERE COD_PALET=@p0", palet).Rows.Cast(Of DataRow)().Single()
        Assert.Equal({"12", "96", ""}, e.ItemArray.Select(Function(x) x.ToString()).ToArray())
        Assert.Equal("", Texto(f, "LPaletRobot"))
    End Sub

    <Fact>
    Public Sub CajaQueLeeLaCamaraDelRobotSeDescifraEnSuArticuloYLote()
        _l.EscribirTexto(LineaEncajado.DB_ROBOT, 2, 20, "")
        Dim f = Abrir(True)
        ' A GS1-128 code as the camera reads it: symbology mark, GTIN of the unit, lot, GS, line of the labeller.
        _l.EscribirTexto(LineaEncajado.DB_ROBOT, 56, 100, "]C10108436020010019" & "10L21001" & ChrW(29) & "91C21")
        _l.EscribirInt(LineaEncajado.DB_ROBOT, 54, 0)
        _l.EscribirInt(LineaEncajado.DB_ROBOT, 52, 1)
        LineaEncajado.Esperar(Function() Obtener(Of ListBoxControl)(f, "ListLotesPalet").Items.Count > 0)
        Assert.Equal({"L21001 x1"}, Run(Function() Obtener(Of ListBoxControl)(f, "ListLotesPalet").Items.Cast(Of Object)().Select(Function(x) x.ToString()).ToArray()))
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
            _l.EscribirTexto(LineaEncajado.DB_ROBOT, 2, 20, "C21999999021")
            _l.EscribirInt(LineaEncajado.DB_ROBOT, 160, 0)
            Dim f = Abrir(True)
            Assert.Equal(2, _l.LeerInt(LineaEncajado.DB_ROBOT, 160))
            Assert.Equal("C21999999021", _l.LeerTexto(LineaEncajado.DB_ROBOT, 162, 20))
            _l.EscribirTexto(LineaEncajado.DB_ROBOT, 2, 20, "")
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

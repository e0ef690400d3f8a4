Imports DevExpress.XtraEditors

''' <summary>FPesajePalets from FormProduccion: a pallet of an order weighed on the scale stand-in and labelled on the printer stand-in.</summary>
Public Class PesajePaletsTests

    ''' <summary>
    ''' xUnit builds a new instance for every test, so each test first checks that the main window
    ''' Principal is set and fails here, before any window is opened, if it is not.
    ''' </summary>
    Public Sub New()
        Assert.NotNull(Principal)
    End Sub

    ''' <summary>The pallet of the order PV-0001 as the user picks it: delivery point, order, article, 30 boxes, line C21.</summary>
    Private Shared Sub ElegirPalet(f As FPesajePalets)
        StrDX.ClXtraEditors.ComboBoxEdit.Situar(Obtener(Of DevExpress.XtraEditors.ComboBoxEdit)(f, "CoCentro"), "01")
        StrDX.ClXtraEditors.ComboBoxEdit.Situar(Obtener(Of DevExpress.XtraEditors.ComboBoxEdit)(f, "CoPedido"), "PV-0001")
        StrDX.ClXtraEditors.ComboBoxEdit.Situar(Obtener(Of DevExpress.XtraEditors.ComboBoxEdit)(f, "CoArticulo"), "1001")
        Obtener(Of DevExpress.XtraEditors.ComboBoxEdit)(f, "CoNCajas").EditValue = "30"
        StrDX.ClXtraEditors.ComboBoxEdit.Situar(Obtener(Of DevExpress.XtraEditors.ComboBoxEdit)(f, "CoLineaProduccion"), "C21")
    End Sub

    ''' <summary>Answers the next question of SW.Util.StrInputBox whose text starts with pregunta (respuesta Nothing: cancels it).</summary>
    Private Shared Sub Contestar(pregunta As String, respuesta As String)
        ' Only a form that has a TValor control somewhere among its children and a label of its
        ' own whose text starts with pregunta is answered, so the lot question and the date
        ' question that follow each other are told apart by their label text.
        Responder(Of Form)(Sub(d)
                               ' With no answer, the box is cancelled and the handler returns
                               ' before any text is typed.
                               If respuesta Is Nothing Then Buscar(Of Button)(d, "BCancelar").PerformClick() : Return
                               Buscar(Of TextBox)(d, "TValor").Text = respuesta
                               Buscar(Of Button)(d, "BAceptar").PerformClick()
                           End Sub, Function(d) d.Controls.Find("TValor", True).Any() AndAlso d.Controls.OfType(Of Label)().Any(Function(l) l.Text.StartsWith(pregunta)))
    End Sub

    ''' <summary>
    ''' This counts every row of ELEM_RECEPCION, not only this test's, so an equal count before and
    ''' after shows that nothing was written at all.
    ''' </summary>
    Private Shared Function Elementos() As Integer
        Return QV.Core.Db.GetQueryValue_int("SELECT COUNT(*) FROM ELEM_RECEPCION")
    End Function

    <Fact>
    Public Sub PaletPesadoEnLaBasculaConSuTaraYEtiquetado()
        ' The number of labels already printed is taken before weighing and handed to
        ' EtiquetaTras, so the label checked is the one this pallet produced.
        Dim n = Impresas().Length
        Dim neto = ""
        EntradaTransformacionTests.EnVentana(Of FPesajePalets)("BBI_PesajePalets",
            Sub(f)
                ElegirPalet(f)
                ' Both answers are registered before BGrabar is pressed, so the questions are
                ' answered whenever the window asks them.
                Contestar("Lote del artículo 1001", "L21001")
                Contestar("Fecha de envasado", Format(Date.Today, "d"))
                Obtener(Of SimpleButton)(f, "BGrabar").PerformClick()
                neto = Obtener(Of Label)(f, "LPesoNeto").Text
            End Sub)
        ' The pallet just saved is found as the highest ID for article 1001, which relies on new
        ' IDs sorting after the seeded ones.
        Dim r = QV.Core.Db.GetDataRow("SELECT * FROM ELEM_RECEPCION WHERE ID=(SELECT MAX(ID) FROM ELEM_RECEPCION WHERE COD_ARTICULO='1001')")
        Assert.Equal(Peso, QV.Core.Db.GetValue_decimal(r("PESO_BRUTO")))
        ' The tare of one EUR pallet (18.5) and 30 boxes CJ40 (0.45).
        Assert.Equal(32D, QV.Core.Db.GetValue_decimal(r("TARA")))
        Assert.Equal({"PV-0001", "00909", "L21001", "C21", "Almacen"}, {"COD_PEDIDO_VENTA", "COD_CLIENTE", "LoteOrigen", "LineaProduccion", "DESTINO"}.Select(Function(c) r(c).ToString()).ToArray())
        Dim sscc = r("COD_PALET").ToString()
        ' The SSCC must be exactly 18 digits: the fixed seven-digit prefix followed by eleven
        ' more.
        Assert.Matches("^3843602\d{11}$", sscc)
        Dim etiqueta = EtiquetaTras(n)
        Assert.Contains(sscc, etiqueta)
        ' The net on the label is the gross Peso minus the 32 kg tare (18.5 + 30 × 0.45 = 18.5 +
        ' 13.5), with two decimals.
        Assert.Contains("Neto: " & Format(Peso - 32D, "0.00") & " kg", etiqueta)
        Assert.Contains("Pedido: PV-0001", etiqueta)
        Assert.Contains("Lote: L21001", etiqueta)
    End Sub

    <Fact>
    Public Sub SinRespuestaDeLaBasculaPideElPesoYSinElNoGraba()
        Dim antes = Elementos()
        Dim recibido = ""
        EntradaTransformacionTests.EnVentana(Of FPesajePalets)("BBI_PesajePalets",
            Sub(f)
                ' The second scale in the list is chosen, and the test expects no reading from it,
                ' so the window falls back to asking for the weight by hand.
                Obtener(Of ComboBox)(f, "CoBasculas").SelectedIndex = 1
                ElegirPalet(f)
                ' The weight question is cancelled, and the message that follows is acknowledged
                ' with OK, so the window is left with no weight when Grabar is pressed.
                Contestar("Indique peso", Nothing)
                ResponderMensaje(DialogResult.OK)
                Obtener(Of SimpleButton)(f, "BGrabar").PerformClick()
                recibido = Obtener(Of Label)(f, "LPesoRecibido").Text
            End Sub)
        Assert.StartsWith("Sin respuesta de la báscula", recibido)
        Assert.Equal(antes, Elementos())
    End Sub

    <Fact>
    Public Sub SsccDesconocidoQuedaEnElRegistro()
        Dim registro = ""
        EntradaTransformacionTests.EnVentana(Of FPesajePalets)("BBI_PesajePalets",
            Sub(f)
                EntradaTransformacionTests.Escanear(f, "384360200000099999")
                registro = Obtener(Of ListBoxControl)(f, "ListLog").Items(0).ToString()
            End Sub)
        ' Only the end of the first log entry is compared, so whatever the log puts before the
        ' message does not matter.
        Assert.EndsWith("Id/SSCC incorrecto:384360200000099999", registro)
    End Sub

End Class

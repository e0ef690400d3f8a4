Imports DevExpress.XtraEditors
Imports AppPLCsToSTR

''' <summary>
''' The wrapping line, opened from FormProduccion (Enfardado) on the PLC, scale and printer stand-ins: the seeded pallet
''' the PLC brings to the scale and the labelling stations, a pallet made by hand, and what goes wrong.
''' </summary>
<Collection("Línea de encajado")>
Public Class EnfardadoTests
    Implements IDisposable

    Private Const Palet = "82190001021"
    Private ReadOnly _l As LineaEncajado

    Public Sub New(l As LineaEncajado)
        _l = l
        LineaEncajado.Empezar()
        For Each orden In {__Enfardado.PESADO, __Enfardado.ETIQUETADO1_OK, __Enfardado.ETIQUETADO2_OK, __Enfardado.ENTRADA}
            _l.EscribirInt(LineaEncajado.DB_ENFARDADO, orden, 0)
        Next
    End Sub

    ''' <summary>Enfardado, once it has connected to its PLC (when it is first activated: the tests' display has no window manager to do it).</summary>
    Private Shared Function Abrir() As FEnfardado
        LineaEncajado.Lanzar(Sub() Pulsar(Principal, "BBI_Enfardado"))
        LineaEncajado.Esperar(Function() LineaEncajado.Ventana(Of FEnfardado)() IsNot Nothing)
        Dim f = Run(Function() LineaEncajado.Ventana(Of FEnfardado)())
        Run(Sub() GetType(Form).GetMethod("OnActivated", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(f, {EventArgs.Empty}))
        LineaEncajado.Esperar(Function() Obtener(Of Control)(f, "BDesconectarPlc").Visible)
        Return f
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        LineaEncajado.Terminar()
    End Sub

    ''' <summary>The PLC says the pallet is at the position (its flag at Desde) and waits for the program's answer at Respuesta.</summary>
    Private Sub Llega(Desde As Integer, Pale As String, Optional Respuesta As Integer = -1)
        _l.EscribirTexto(LineaEncajado.DB_ENFARDADO, Desde + 2, 20, Pale)
        _l.EscribirInt(LineaEncajado.DB_ENFARDADO, Desde, 1)
        If Respuesta >= 0 Then LineaEncajado.Esperar(Function() _l.LeerInt(LineaEncajado.DB_ENFARDADO, Respuesta) = 1)
    End Sub

    Private Shared Function Registro(f As FEnfardado) As String
        Return Run(Function() String.Join(vbLf, Obtener(Of ListBoxControl)(f, "LLog").Items.Cast(Of Object)()))
    End Function

    Private Shared Function PesoBruto() As Decimal
        Return QV.Core.Db.GetValue_decimal(QV.Core.Db.GetQueryValueWithParameters("SELECT SUM(PESO_BRUTO) FROM ELEM_RECEPCION WHERE COD_PALET=@p0", Palet))
    End Function

    <Fact>
    Public Sub PaletDelPlcPesadoEnLaBasculaYEtiquetadoEnLasDosEstaciones()
        Dim f = Abrir()
        Dim n = _l.EtiquetasImpresas().Length
        Llega(__Enfardado.PESAJE, Palet, __Enfardado.PESADO)
        Assert.Equal(Palet, _l.LeerTexto(LineaEncajado.DB_ENFARDADO, __Enfardado.PESADO + 2, 20))
        Assert.Equal(CSng(Peso), _l.LeerReal(LineaEncajado.DB_ENFARDADO, __Enfardado.PESO_KG))
        LineaEncajado.Esperar(Function() Registro(f).Contains("F.Enf.Ok"))
        Assert.Equal(Peso, PesoBruto())
        Assert.True(IsDate(QV.Core.Db.GetQueryValueWithParameters("SELECT FechaEnfardado FROM ELEM_RECEPCION WHERE ID='0000000000009'")))
        Llega(__Enfardado.ETIQUETADO1, Palet, __Enfardado.ETIQUETADO1_OK)
        Llega(__Enfardado.ETIQUETADO2, Palet, __Enfardado.ETIQUETADO2_OK)
        Assert.Equal(Palet, _l.LeerTexto(LineaEncajado.DB_ENFARDADO, __Enfardado.ETIQUETADO2_OK + 2, 20))
        Dim etiquetas = _l.EtiquetasImpresas().Skip(n).ToArray()
        Assert.Equal(2, etiquetas.Length)
        ' The pallet's label: the totals of its two elements.
        Dim texto = "Bruto: " & Run(Function() Format(Peso, "0.00")) & " kg"
        Assert.All(etiquetas, Sub(t) Assert.True(t.Contains(Palet) AndAlso t.Contains(texto) AndAlso t.Contains("Cajas: 60") AndAlso t.Contains("Lote: L21001"), t))
    End Sub

    <Fact>
    Public Sub EtiquetaManualAlFinalDeLineaConSusCopias()
        Dim f = Abrir()
        Dim n = _l.EtiquetasImpresas().Length
        ' The manual label forced: weighed, it goes to the line's second printer with the copies of EtiEnfardado2_Copias (2).
        Run(Sub()
                Obtener(Of CheckEdit)(f, "ChEtiManual").Checked = True
                LineaEncajado.Contestar(LineaEncajado.Boton(DialogResult.OK))
            End Sub)
        Llega(__Enfardado.PESAJE, Palet, __Enfardado.PESADO)
        LineaEncajado.Esperar(Function() _l.EtiquetasImpresas().Length >= n + 2)
        Assert.Equal(2, _l.EtiquetasImpresas().Skip(n).Count(Function(t) t.StartsWith("^XA") AndAlso t.Contains(Palet) AndAlso t.Contains("Cajas: 60")))
        Assert.Contains("Etiquetadora:2 OK", Registro(f))
    End Sub

    <Fact>
    Public Sub SinPesoNadaLlegaAlPlcYUnPaletDesconocidoQuedaEnElRegistro()
        Dim f = Abrir()
        Dim antes = PesoBruto()
        ' The scale that doesn't answer: the pallet waits at the scale, the PLC hears nothing.
        Run(Sub() Obtener(Of ComboBox)(f, "CoBasculas").SelectedIndex = 1)
        Llega(__Enfardado.PESAJE, Palet)
        LineaEncajado.Esperar(Function() Registro(f).Contains("Bascula:0:" & Palet))
        Assert.Equal(0, _l.LeerInt(LineaEncajado.DB_ENFARDADO, __Enfardado.PESADO))
        Assert.True(Run(Function() Obtener(Of Control)(f, "BPaletPesaje").Visible))
        ' The scale again, and a pallet that doesn't exist: weighed for the PLC, not found, nothing stored.
        Run(Sub() Obtener(Of ComboBox)(f, "CoBasculas").SelectedIndex = 0)
        Llega(__Enfardado.PESAJE, "C21999999021", __Enfardado.PESADO)
        LineaEncajado.Esperar(Function() Registro(f).Contains("No encontrado:C21999999021"))
        Assert.Equal(antes, PesoBruto())
        Assert.Equal("C21999999021", Run(Function() Obtener(Of Control)(f, "LPaletPosPesaje").Text))
    End Sub

    <Fact>
    Public Sub PaletManualDeUnPedidoEntraEnLaLinea()
        Dim f = Abrir()
        LineaEncajado.Lanzar(Sub() Obtener(Of SimpleButton)(f, "BEnfardadoManual").PerformClick())
        LineaEncajado.Esperar(Function() LineaEncajado.Ventana(Of FEnfardadoManual)() IsNot Nothing)
        Dim m = Run(Function() LineaEncajado.Ventana(Of FEnfardadoManual)())
        Run(Sub()
                ' The hand line 12, recipe 1, label on side 1, a pallet of 30 boxes of the order PV-0001.
                Obtener(Of CheckButton)(m, "Ch_L12").Checked = True
                StrDX.ClXtraEditors.ComboBoxEdit.Situar(Obtener(Of ComboBoxEdit)(m, "CoCentro"), "01")
                StrDX.ClXtraEditors.ComboBoxEdit.Situar(Obtener(Of ComboBoxEdit)(m, "CoPedido"), "PV-0001")
                StrDX.ClXtraEditors.ComboBoxEdit.Situar(Obtener(Of ComboBoxEdit)(m, "CoArticulo"), "1001")
                Obtener(Of ComboBoxEdit)(m, "CoNCajas").EditValue = "30"
                LineaEncajado.Contestar(LineaEncajado.Escribir(Format(Date.Today, "d")), LineaEncajado.Escribir("L21001"))
            End Sub)
        LineaEncajado.Lanzar(Sub() Obtener(Of SimpleButton)(m, "BEnviar").PerformClick())
        LineaEncajado.Esperar(Function() Not m.Visible)
        Dim codigo = _l.LeerTexto(LineaEncajado.DB_ENFARDADO, __Enfardado.ENTRADA + 2, 20)
        Assert.Equal(1, _l.LeerInt(LineaEncajado.DB_ENFARDADO, __Enfardado.ENTRADA))
        Assert.Matches("^812\d{5}011$", codigo)
        Dim e = QV.Core.Db.GetDataTableWithParameters("SELECT COD_ARTICULO, LoteOrigen, COD_PEDIDO_VENTA, COD_CLIENTE, NumCajas, COD_UBICACION, LineaProduccion FROM ELEM_RECEPCION WHERE COD_PALET=@p0",
                                                      codigo).Rows.Cast(Of DataRow)().Single()
        Assert.Equal({"1001", "L21001", "PV-0001", "00909", "30", "PT01", "C12"}, e.ItemArray.Select(Function(x) x.ToString()).ToArray())
    End Sub

End Class

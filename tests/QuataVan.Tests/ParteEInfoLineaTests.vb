Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid

''' <summary>The production report (Parte) and the line's info (Info) of FEncajado on line 21 and its order of today.</summary>
<Collection("Línea de encajado")>
Public Class ParteEInfoLineaTests
    Implements IDisposable

    Public Sub New(l As LineaEncajado)
        LineaEncajado.Empezar()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        LineaEncajado.Terminar()
    End Sub

    ''' <summary>Opens the window of type T with FEncajado's button, once it has filled its grid Grid.</summary>
    Private Shared Function Abrir(Of T As Form)(boton As String, grid As String) As T
        Dim e = EncajadoTests.Abrir(False)
        LineaEncajado.Lanzar(Sub() Obtener(Of SimpleButton)(e, boton).PerformClick())
        LineaEncajado.Esperar(Function() LineaEncajado.Ventana(Of T)() IsNot Nothing AndAlso Filas(Obtener(Of GridControl)(LineaEncajado.Ventana(Of T)(), grid)).Length > 0)
        Return Run(Function() LineaEncajado.Ventana(Of T)())
    End Function

    <Fact>
    Public Sub ParteConLoPlanificadoYLoProducidoDeLaOrdenYSusPalets()
        Dim f = Abrir(Of FParteProduccion)("BParte", "GridParte")
        ' One total row of the order's products on line 21, as planned and as produced so far.
        Dim parte = Run(Function() Filas(Obtener(Of GridControl)(f, "GridParte"))).Single()
        Dim plan = QV.Core.Db.GetDataRow("SELECT SUM(Pales), SUM(PalesProd), SUM(Cajas), SUM(CajasProd), SUM(Unidades), SUM(UnidadesProd) FROM P_OrdenProdPt WHERE OrdenProd='OPC-0000001' AND LineaProduccion='C21'")
        Assert.Equal(plan.ItemArray.Select(Function(x) CDbl(If(IsDBNull(x), 0, x))).ToArray(),
                     {"Pales", "PalesProd", "Cajas", "CajasProd", "Unidades", "UnidadesProd"}.Select(Function(c) CDbl(If(IsDBNull(parte(c)), 0, parte(c)))).ToArray())
        ' Its pallets: the seeded one of 30 boxes of the order's work order.
        Dim detalle = Run(Function() Filas(Obtener(Of GridControl)(f, "GridDetalle")))
        Dim p = detalle.Single(Function(r) r("Pale").ToString() = "384360200000000018")
        Assert.Equal({"30", "240", "1001", "OT-0000001", "PV-0001"}, {"Cajas", "Unidades", "CodArticulo", "OT", "Cod_Pedido"}.Select(Function(c) p(c).ToString()).ToArray())
        ' The chart of boxes by hour, drawn: its legend.
        Assert.Equal(Color.SteelBlue.ToArgb(), Grafico(f).GetPixel(5, 10).ToArgb())
    End Sub

    ''' <summary>The chart of boxes by hour of the report, drawn as large as its picture box.</summary>
    Private Shared Function Grafico(f As FParteProduccion) As Bitmap
        Return Run(Function()
                       Obtener(Of DevExpress.XtraTab.XtraTabControl)(f, "XtraTabC").SelectedTabPageIndex = 2
                       Obtener(Of SimpleButton)(f, "BRefrescarGrafico").PerformClick()
                       Dim pict = Obtener(Of PictureBox)(f, "Pict1")
                       Dim b As New Bitmap(pict.ClientSize.Width, pict.ClientSize.Height)
                       pict.DrawToBitmap(b, New Rectangle(Point.Empty, b.Size))
                       Return b
                   End Function)
    End Function

    <Fact>
    Public Sub GraficoDeCajasPorHoraSinLasMermas()
        ' Waste of the order weighed on line 21 at an hour when nothing was packed: no column at that hour.
        Dim hora = (Date.Now.Hour + 12) Mod 24
        QV.Core.Db.ExecuteWithParameters("INSERT INTO ELEM_RECEPCION (ID, COD_ARTICULO, NUM_BULTOS, FECHA_PROD, OpOrigen, LineaProduccion, TipoRegistro, DESTINO)" &
                                         " VALUES ('0000000000990', '9901', 20, @p0, 'OPC-0000001', 'C21', 'merma', 'Almacen')", Date.Today.AddHours(hora))
        Try
            Dim imagen = Grafico(Abrir(Of FParteProduccion)("BParte", "GridParte"))
            Dim x = CInt(50 + (hora + 0.5) * (imagen.Width - 60) / 24)
            Assert.Equal(Color.White.ToArgb(), imagen.GetPixel(x, imagen.Height - 32).ToArgb())
        Finally
            QV.Core.Db.ExecuteWithParameters("DELETE FROM ELEM_RECEPCION WHERE ID='0000000000990'")
        End Try
    End Sub

    <Fact>
    Public Sub InfoDeLaLineaConSusMaquinasYSuProduccion()
        Dim f = Abrir(Of FrmInfoLinea)("BInfo", "GridMaquinas")
        Dim maquinas = Obtener(Of GridControl)(f, "GridMaquinas")
        Assert.Equal({"ET21", "PLC21", "BAS21", "ET21B"}, Run(Function() Filas(maquinas).Select(Function(r) r("Maquina").ToString()).ToArray()))
        ' Today's production of line 21, by day.
        Dim hoy = Run(Function() Filas(Obtener(Of GridControl)(f, "GridProduccion"))).Single(Function(r) CDate(r("FechaProduccion")) = Date.Today)
        Assert.Equal(QV.Core.Db.GetQueryValue_int("SELECT COUNT(*) FROM ELEM_RECEPCION WHERE LineaProduccion='C21' AND CAST(FECHA_PROD AS DATE)=CAST(GETDATE() AS DATE)"), CInt(hoy("Pales")))
        ' On the machines' page, the PLC and the scale pinged at their addresses (this machine).
        Dim lineas As New List(Of String)
        Run(Sub()
                Obtener(Of DevExpress.XtraTab.XtraTabControl)(f, "XtraTabControl1").SelectedTabPageIndex = 1
                Dim v = CType(maquinas.MainView, Views.Grid.GridView)
                v.ClearSelection()
                v.SelectRow(1)
                v.SelectRow(2)
                LineaEncajado.Contestar(Sub(m)
                                            lineas.AddRange(m.Controls.OfType(Of ListBox)().Single().Items.Cast(Of Object)().Select(Function(x) x.ToString()))
                                            m.Close()
                                        End Sub)
            End Sub)
        LineaEncajado.Lanzar(Sub() Obtener(Of SimpleButton)(f, "BPing").PerformClick())
        LineaEncajado.Esperar(Function() lineas.Count = 2)
        Assert.All(lineas, Sub(l) Assert.Matches("^(PLC21|BAS21) +127\.0\.0\.1 +Ping correcto$", l))
    End Sub

End Class

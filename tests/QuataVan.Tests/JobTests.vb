Imports DevExpress.XtraBars
Imports StrDX
Imports StrMaestroDX
Imports StrMaestroDX.DataForms

''' <summary>The jobs of FormProduccion, started from its ribbon as the user starts them, on the seeded factory database.</summary>
Public Class JobTests

    ''' <summary>The program started (once) before the test runs on the UI thread.</summary>
    Public Sub New()
        ' The helpers below press the main window's ribbon; without it every test would fail later
        ' and less clearly.
        Assert.NotNull(Principal)
    End Sub

    <Fact>
    Public Sub InicioAbreProcesoCyeConElPuesto()
        Run(Sub()
                Dim f = Principal
                Assert.True(f.IsMdiContainer)
                ' Starting the program opens the CYE process as an MDI child of the main window.
                Assert.Contains(f.MdiChildren, Function(c) TypeOf c Is FProcesoCYE AndAlso c.Text = "Proceso CYE")
                Assert.Equal("Empresa: ECM", Obtener(Of BarStaticItem)(f, "BSI_Empresa").Caption)
                Assert.Equal("Puesto: PUESTO1", Obtener(Of BarStaticItem)(f, "BSI_Puesto").Caption)
                ' The user caption follows the account running the tests, so the test does not
                ' depend on the machine.
                Assert.Equal("Usuario: " & Environment.UserName, Obtener(Of BarStaticItem)(f, "BSI_Usuario").Caption)
                Assert.Equal(BarItemVisibility.Never, Obtener(Of BarItem)(f, "BBI_NuevaOrdenDespiece").Visibility)
            End Sub)
    End Sub

    <Fact>
    Public Sub ModoDeInicioDesconocidoLoDiceYTermina()
        Run(Sub()
                Dim aviso = ""
                ' Registered before Main so the message box is answered; it is closed after its
                ' text is kept.
                Responder(Of Form)(Sub(f)
                                       aviso = Obtener(Of String)(f, "msgbox_text")
                                       f.Close()
                                   End Sub, Function(f) f.GetType().Name = "MessageBoxForm")
                ModSubs.Main({"Nada"})
                ' StartsWith leaves room for any text the message adds after the unknown mode.
                Assert.StartsWith("Modo de inicio desconocido: Nada", aviso)
                ' Main with an unknown mode ends without leaving a second main window open.
                Assert.Single(Application.OpenForms.OfType(Of FormProduccion)())
            End Sub)
    End Sub

    <Fact>
    Public Sub LaVentanaVuelveDondeSeCerro()
        Run(Sub()
                Dim f As New FormProduccion(QV)
                f.Show()
                Pump()
                ' Normal state first, so the rectangle set is the window's own position and size,
                ' not a maximized one.
                f.WindowState = FormWindowState.Normal
                f.Bounds = New Rectangle(40, 30, 900, 600)
                f.Close()
                ' A new instance opened after the first one closed must come back to the same
                ' rectangle.
                Dim g As New FormProduccion(QV)
                g.Show()
                Pump()
                Assert.Equal(New Rectangle(40, 30, 900, 600), g.Bounds)
                g.Close()
            End Sub)
    End Sub

    <Fact>
    Public Sub TiposDePrevisionAltaEdicionYBaja()
        Run(Sub()
                Pulsar(Principal, "BBI_TiposPrevision")
                Dim m = Maestro("Tipos de previsión")
                ' The seeded types, in the grid's order.
                Assert.Equal({"PROMO", "SEM"}, Filas(Buscar(Of DevExpress.XtraGrid.GridControl)(m, "GridMaestro")).Select(Function(r) r("TipoPrevision").ToString()).ToArray())
                ' The edit dialog is answered before Nuevo opens it, filling code DIA and its
                ' name.
                Responder(Of FMaestroEditar)(Sub(d) Rellenar(d, "TipoPrevision", "DIA", "Nombre", "Previsión diaria"))
                BarraMaestro(m, "Nuevo")
                Enfocar(m, "TipoPrevision", "DIA")
                Responder(Of FMaestroEditar)(Sub(d) Rellenar(d, "Nombre", "Previsión del día"))
                BarraMaestro(m, "Editar")
                Assert.Equal("Previsión del día", QV.Core.Empresa.Prevision.TiposPrevision.DimeNombre("DIA"))
                ' Editing stamps UsuarioModifica with the current user.
                Assert.Equal(Environment.UserName, QV.Core.Empresa.Prevision.TiposPrevision.ValorCampo_s("DIA", "UsuarioModifica"))
                Enfocar(m, "TipoPrevision", "DIA")
                ' Yes answers the delete confirmation that Borrar shows.
                ResponderMensaje(DialogResult.Yes)
                BarraMaestro(m, "Borrar")
                Assert.False(QV.Core.Empresa.Prevision.TiposPrevision.Existe("DIA"))
                m.Close()
            End Sub)
    End Sub

    <Theory>
    <InlineData("BBI_Prevision", "Previsiones", "CodArticulo", "1001,1002")>
    <InlineData("BBI_Pedidos", "Pedidos", "CodPedido", "PV-0001,PV-0002,PV-0003")>
    Public Sub ListaDePrevisionesYPedidos(boton As String, titulo As String, columna As String, valores As String)
        Run(Sub()
                Pulsar(Principal, boton)
                ' Last picks the newest list with that title in case an earlier one is still open.
                Dim l = Principal.MdiChildren.OfType(Of FGridLista)().Last(Function(x) x.Text = titulo)
                ' Sorting makes the check independent of the grid's row order.
                Assert.Equal(valores, String.Join(",", Filas(Buscar(Of DevExpress.XtraGrid.GridControl)(l, "GridLista")).Select(Function(r) r(columna).ToString()).OrderBy(Function(x) x)))
                l.Close()
            End Sub)
    End Sub

    <Fact>
    Public Sub OrdenesDeProduccionDeCorte()
        Run(Sub()
                Pulsar(Principal, "BBI_Ordenes")
                Dim m = Maestro("Órdenes de producción")
                Assert.Contains("OPC-0000001", Filas(Buscar(Of DevExpress.XtraGrid.GridControl)(m, "GridMaestro")).Select(Function(r) r("OrdenProd").ToString()))
                Dim items = m.Z_BarManager.Bars(0).ItemLinks.Cast(Of BarItemLink)().Select(Function(l) l.Item).ToList()
                Assert.Contains(items, Function(i) i.Caption = "Generar O.T.")
                ' The bar offers "Generar O.T." but hides TSB_Nuevo.
                Assert.Equal(BarItemVisibility.Never, items.First(Function(i) i.Name = "TSB_Nuevo").Visibility)
                m.Close()
            End Sub)
    End Sub

    <Fact>
    Public Sub OrdenesDeTrabajoNoSeBorranEmpezadas()
        Run(Sub()
                Pulsar(Principal, "BBI_OrdenesTrabajo")
                Dim m = Maestro("Órdenes de trabajo")
                ' Subset allows more work orders than the two seeded ones.
                Assert.Subset(Filas(Buscar(Of DevExpress.XtraGrid.GridControl)(m, "GridMaestro")).Select(Function(r) r("OrdenTrabajo").ToString()).ToHashSet(), New HashSet(Of String) From {"OT-0000001", "OT-0000002"})
                Enfocar(m, "OrdenTrabajo", "OT-0000001")
                Dim aviso = ""
                ResponderMensaje(DialogResult.Yes)
                ' Once the confirmation is answered, the next message box's text is kept and the
                ' box is closed.
                Responder(Of Form)(Sub(f)
                                       aviso = Obtener(Of String)(f, "msgbox_text")
                                       f.Close()
                                   End Sub, Function(f) f.GetType().Name = "MessageBoxForm")
                BarraMaestro(m, "Borrar")
                ' Waits until that message box has shown.
                Hasta(Function() aviso <> "")
                Assert.Contains("Provisional", aviso)
                ' The started work order is refused with a message and stays.
                Assert.True(QV.OrdenesTrabajo.Existe("OT-0000001"))
                m.Close()
            End Sub)
    End Sub

    <Theory>
    <InlineData("BBI_Lotes", "Lotes", "Lote", "L21001")>
    <InlineData("BBI_Encolado", "Lotes encolados", "Encolado", "E21001")>
    Public Sub LotesYEncolados(boton As String, titulo As String, columna As String, valor As String)
        Run(Sub()
                Pulsar(Principal, boton)
                Dim m = Maestro(titulo)
                Assert.Contains(Filas(Buscar(Of DevExpress.XtraGrid.GridControl)(m, "GridMaestro")), Function(r) r(columna).ToString() = valor)
                m.Close()
            End Sub)
    End Sub

    <Fact>
    Public Sub GraficoDeLineasDibujaLaProduccionDelDia()
        Run(Sub()
                Pulsar(Principal, "BBI_GraficoLineas")
                Dim g = Principal.MdiChildren.OfType(Of FGraficoProduccion)().Last()
                Dim pict = Obtener(Of PictureBox)(g, "Pict1")
                ' Gives the chart time to draw before it is copied.
                Pump(500)
                Using b As New Bitmap(pict.Width, pict.Height)
                    pict.DrawToBitmap(b, New Rectangle(0, 0, b.Width, b.Height))
                    Dim colores As New HashSet(Of Integer)
                    ' Every second pixel in both directions is sampled, a quarter of the picture;
                    ' a colour area narrower than two pixels could be missed.
                    For x = 0 To b.Width - 1 Step 2
                        For y = 0 To b.Height - 1 Step 2
                            colores.Add(b.GetPixel(x, y).ToArgb())
                        Next
                    Next
                    ' OT-0000001 of line C21 half produced (green then orange), OT-0000002 of C22 not started (orange).
                    Assert.Contains(Color.LightGreen.ToArgb(), colores)
                    Assert.Contains(Color.Orange.ToArgb(), colores)
                End Using
                g.Close()
            End Sub)
    End Sub

    <Fact>
    Public Sub ClaveSystemErroneaNoMuestraNada()
        Run(Sub()
                Dim mensajes = 0
                Responder(Of Form)(Sub(d)
                                       ' A wrong key is typed into the input box titled with the
                                       ' product name.
                                       Buscar(Of TextBox)(d, "TValor").Text = "1234"
                                       Buscar(Of Button)(d, "BAceptar").PerformClick()
                                   End Sub, Function(d) d.Text = Application.ProductName AndAlso d.Controls.Find("TValor", True).Any())
                Pulsar(Principal, "BSI_Empresa")
                Pump(500)
                ' The wrong key leaves no visible message box.
                Assert.Empty(Application.OpenForms.Cast(Of Form)().Where(Function(f) f.GetType().Name = "MessageBoxForm" AndAlso f.Visible))
            End Sub)
    End Sub

End Class

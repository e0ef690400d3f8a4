Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views.Grid

''' <summary>
''' The planning jobs of FormProduccion's "Procedimientos" page (FOrdenesPT, FOrdenCorte, FormPlantilla, FSecuenciarOT,
''' FrmPlanMateriaPrima, FSeleccionCanalesSGI) on the seeded factory and SGI databases.
''' </summary>
Public Class PlanificacionTests

    Public Sub New()
        Assert.NotNull(Principal)
    End Sub

    ''' <summary>
    ''' The grid's MainView is cast to GridView, and the cast throws if the grid uses another kind
    ''' of view.
    ''' </summary>
    Private Shared Function Vista(f As Control, grid As String) As GridView
        Return CType(Buscar(Of GridControl)(f, grid).MainView, GridView)
    End Function

    ''' <summary>Selects the rows of the view whose column holds one of the values.</summary>
    Private Shared Sub Seleccionar(v As GridView, columna As String, ParamArray valores As String())
        ' Each row's cell is compared as text with the values, exactly and case by case; a DBNull
        ' cell becomes an empty string and matches only an empty value.
        Seleccionar(v, Function(r) valores.Contains(r(columna).ToString()))
    End Sub

    Private Shared Sub Seleccionar(v As GridView, cual As Func(Of DataRow, Boolean))
        ' The earlier selection is cleared so that only this call's rows stay selected; the loop
        ' then walks the view's row handles, so rows hidden by a filter are never reached.
        v.ClearSelection()
        For i = 0 To v.RowCount - 1
            ' Every matching row is also focused, so the focus ends on the last match, which
            ' matters for buttons that act on the focused row rather than on the selection.
            If cual(v.GetDataRow(i)) Then v.FocusedRowHandle = i : v.SelectRow(i)
        Next
    End Sub

    Private Shared Function Pte(dias As Integer) As String
        ' The code is PTE- followed by the six digits year, month and day of today plus dias, so
        ' Pte(1) and Pte(2) are the codes of tomorrow's and the next day's forecasts.
        Return "PTE-" & Date.Today.AddDays(dias).ToString("yyMMdd")
    End Function

    ''' <summary>Answers the windows that show one after another: pairs of the window's type name and what to do with it.</summary>
    Private Shared Sub Contestar(ParamArray pasos As Object())
        ' The steps are taken in pairs of a type name and an action, so a name with no action
        ' after it fails on pasos(1); an empty list ends the chain.
        If pasos.Length = 0 Then Return
        Responder(Of Form)(Sub(f)
                               ' The rest of the chain is registered before the action runs,
                               ' because the action may open the next window modally and that
                               ' window must already have its handler waiting.
                               Contestar(pasos.Skip(2).ToArray())
                               Try
                                   ' A failing step is written to the console instead of thrown,
                                   ' so the test goes on and fails on its own assertions; the
                                   ' match is on the exact type name, so "Form" matches only plain
                                   ' Form windows, not forms derived from it.
                                   CType(pasos(1), Action(Of Form))(f)
                               Catch ex As Exception
                                   Console.WriteLine("CONTESTAR " & CStr(pasos(0)) & ": " & ex.ToString())
                               End Try
                           End Sub, Function(f) f.GetType().Name = CStr(pasos(0)))
    End Sub

    ''' <summary>Types the value into an input box and accepts it.</summary>
    Private Shared Function Texto(valor As String) As Action(Of Form)
        Return Sub(f)
                   Buscar(Of TextBox)(f, "TValor").Text = valor
                   Buscar(Of Button)(f, "BAceptar").PerformClick()
               End Sub
    End Function

    ''' <summary>Chooses the row of a selection window whose first column holds the value.</summary>
    Private Shared Function Elegir(valor As String) As Action(Of Form)
        Return Sub(f)
                   ' The value is looked for in the first column of the grid's DataTable, so the
                   ' window's grid must be bound to a DataTable or the cast fails.
                   Seleccionar(Vista(f, "GridSeleccion"), CType(Buscar(Of GridControl)(f, "GridSeleccion").DataSource, DataTable).Columns(0).ColumnName, valor)
                   Buscar(Of DevExpress.XtraEditors.SimpleButton)(f, "BAceptar").PerformClick()
               End Sub
    End Function

    ''' <summary>Presses the button of a message box.</summary>
    Private Shared Function Boton(r As DialogResult) As Action(Of Form)
        ' A button matches either by its DialogResult or by its text without the ampersand, so
        ' "&Yes" counts as DialogResult.Yes; if no button matches, First throws.
        Return Sub(f) f.Controls.OfType(Of Button)().First(Function(b) b.DialogResult = r OrElse b.Text.Replace("&", "") = r.ToString()).PerformClick()
    End Function

    <Fact>
    Public Sub PrevisionesYPedidosSeImportanConLineaYRecursos()
        Run(Sub()
                Pulsar(Principal, "BBI_Detalle")
                ' The newest FOrdenesPT among the MDI children is the one just opened, in case
                ' another is already open.
                Dim f = Principal.MdiChildren.OfType(Of FOrdenesPT)().Last()
                Assert.Contains(Filas(Buscar(Of GridControl)(f, "GridDetalle")), Function(r) r("OrdenProd").ToString() = "OPC-0000001")
                ' The date range is widened to two days ahead so that both forecasts, for tomorrow
                ' and the day after, fall inside the import.
                Obtener(Of StrDX.GroupControlFechas)(f, "GrFecha").FechaHasta = Format(Date.Today.AddDays(2), "d")
                Dim log As String = Nothing
                ' The handler for the message list is registered before Importar is pressed; it
                ' keeps the messages and closes the window, and Hasta waits until that has
                ' happened.
                Responder(Of SW.FListaMensajes)(Sub(l)
                                                    log = String.Join("|", l.Controls.OfType(Of ListBox)().First().Items.Cast(Of String)())
                                                    l.Close()
                                                End Sub)
                Pulsar(f, "BBI_Importar")
                Hasta(Function() log IsNot Nothing)
                ' The forecasts are read ordered by delivery date, so the first row is tomorrow's,
                ' the one expected to have 960 units.
                Dim prev = QV.OrdenProdPt.DataTable("*", "Origen='Prevision'", "FechaEntrega", False, True).Rows.Cast(Of DataRow)().ToList()
                Assert.Equal({Pte(1), Pte(2)}, prev.Select(Function(r) r("OrdenProd").ToString()))
                Assert.Equal({"1001:C21:R4", "1002:C22:R3"}, prev.Select(Function(r) r("CodArticulo").ToString() & ":" & r("LineaProduccion").ToString() & ":" & r("Recursos").ToString()))
                Assert.Equal(960D, CDec(prev(0)("Unidades")))
                f.Close()
            End Sub)
    End Sub

    <Fact>
    Public Sub OrdenDeCorteConLineasDePedidosSeleccionados()
        ' A line of today's pending orders for another customer, which the picker's customer filter keeps apart.
        QV.OrdenProdPt.Nuevo({"OrdenProd", "Plantilla", "Fase", "Linea", "Detalle", "Origen", "CodArticulo", "Unidades", "FechaEntrega", "Cliente", "Centro", "Estado"},
                             {Pte(0), "Corte", "1", 9, 1, "Pedido", "1001", 80, Date.Today, "00777", "01", "Pendiente"})
        Run(Sub()
                Dim codigo As String = Nothing, lineas As DataRow() = Nothing, clientes As String() = Nothing
                ' The FOrdenCorte handler registers its own handler for the order picker before
                ' pressing BNuevoDesdePedido, because the picker opens from that button.
                Responder(Of FOrdenCorte)(Sub(fc)
                                              Buscar(Of DevExpress.XtraEditors.TextEdit)(fc, "TNombre").Text = "Corte del pedido PV-0003"
                                              Buscar(Of DevExpress.XtraEditors.ButtonEdit)(fc, "TFecha").Text = Format(Date.Today, "d")
                                              Responder(Of FSeleccionarPedidos)(Sub(sp)
                                                                                    ' Filtering by customer 00777 must list only that
                                                                                    ' customer's lines; the filter is then emptied and
                                                                                    ' the list filled again so that PV-0003, which
                                                                                    ' belongs to another customer, can be selected.
                                                                                    Buscar(Of DevExpress.XtraEditors.ButtonEdit)(sp, "TCliente").Text = "00777"
                                                                                    Pulsar(sp, "BBI_RellenaLista")
                                                                                    clientes = Filas(Buscar(Of GridControl)(sp, "GridPedidos")).Select(Function(r) r("Cliente").ToString()).ToArray()
                                                                                    Buscar(Of DevExpress.XtraEditors.ButtonEdit)(sp, "TCliente").Text = ""
                                                                                    Pulsar(sp, "BBI_RellenaLista")
                                                                                    Seleccionar(Vista(sp, "GridPedidos"), "CodPedido", "PV-0003")
                                                                                    Pulsar(sp, "BBI_Aceptar")
                                                                                End Sub)
                                              Buscar(Of DevExpress.XtraEditors.SimpleButton)(fc, "BNuevoDesdePedido").PerformClick()
                                              codigo = Buscar(Of DevExpress.XtraEditors.LabelControl)(fc, "LOrdenProd").Text
                                              lineas = Filas(Buscar(Of GridControl)(fc, "GridLineas"))
                                              Pulsar(fc, "BBI_Aceptar")
                                          End Sub)
                ' All the handlers are in place before the new cutting order is opened; Hasta
                ' waits for the last value the handler sets.
                Pulsar(Principal, "BBI_NuevaOrdenCorte")
                Hasta(Function() lineas IsNot Nothing)
                ' The extra line of customer 00777 is deleted before the assertions, so a failing
                ' assertion cannot leave it behind for other tests.
                QV.OrdenProdPt.Borrar_C("Cliente='00777'")
                Assert.Equal({"00777"}, clientes)
                Assert.StartsWith("OPC-", codigo)
                Assert.Equal("Corte del pedido PV-0003", QV.OrdenesProd.ValorCampo_s(codigo, "Nombre"))
                Dim l = Assert.Single(lineas)
                Assert.Equal("PV-0003:1002:C22:R3", l("CodPedido").ToString() & ":" & l("CodArticulo").ToString() & ":" & l("LineaProduccion").ToString() & ":" & l("Recursos").ToString())
                ' Taking the order's lines also links the PV-0003 order line to the new production
                ' order.
                Assert.Equal(codigo, QV.Core.Db.GetQueryValue_s("SELECT OP_Codigo FROM TB_ELEM_PEDIDO WHERE COD_PEDIDO='PV-0003'"))
            End Sub)
    End Sub

    ''' <summary>
    ''' The program started as QuataVan.exe Despiece: a new cutting order from the Despiece template on three of today's
    ''' carcasses taken from SGI, its lot declared; "Canales MP" lists the order's carcasses.
    ''' </summary>
    <Fact>
    Public Sub OrdenDeDespieceDesdePlantillaConCanalesDeSgi()
        Run(Sub()
                ' Format "yy" gives two digits and Substring(1) keeps the second, so the lot
                ' carries the year's last digit after the Julian day and ends in the fixed 0150.
                Dim lote = "6ESP" & SL.Datos.Fecha.DiaJuliano_s(Date.Today) & Format(Date.Today, "yy").Substring(1) & "0150"
                ' The handlers only store what they read; every assertion runs after ModSubs.Main
                ' has returned.
                Dim pendientes As String() = Nothing, canales As String() = Nothing, fases As DataRow() = Nothing, mp As DataRow() = Nothing, pt As DataRow() = Nothing
                ' Carcasses 1, 2 and 3 are imported from the pending list; afterwards only carcass
                ' 4 must remain pending. The import report is closed by a handler registered
                ' before BImportar is pressed.
                Dim canalesSgi = New Action(Of Form)(Sub(s)
                                                         Buscar(Of DevExpress.XtraEditors.CheckEdit)(s, "ChVerPendientesImportar").Checked = True
                                                         Seleccionar(Vista(s, "GridCanalesSGI"), "LIQ_CRT_ID", "1", "2", "3")
                                                         Contestar("FListaMensajes", New Action(Of Form)(Sub(l) l.Close()))
                                                         Buscar(Of DevExpress.XtraEditors.SimpleButton)(s, "BImportar").PerformClick()
                                                         pendientes = Filas(Buscar(Of GridControl)(s, "GridCanalesSGI")).Select(Function(r) r("LIQ_CRT_ID").ToString()).ToArray()
                                                         Buscar(Of DevExpress.XtraTab.XtraTabControl)(s, "XtraTabControl1").SelectedTabPageIndex = 1
                                                         ' On the second tab every carcass already in STR is
                                                         ' selected before accepting.
                                                         Seleccionar(Vista(s, "GridCanalesSTR"), Function(r) True)
                                                         Pulsar(s, "BBI_Aceptar")
                                                     End Sub)
                Dim plantilla = New Action(Of Form)(Sub(f)
                                                        fases = Filas(Buscar(Of GridControl)(f, "GridFases"))
                                                        mp = Filas(Buscar(Of GridControl)(f, "GridMp"))
                                                        pt = Filas(Buscar(Of GridControl)(f, "GridPt"))
                                                        ' When Canales MP opens the carcass picker, the
                                                        ' handler only reads the STR tab and cancels, so the
                                                        ' order's carcasses are listed without changing
                                                        ' them.
                                                        Contestar("FSeleccionCanalesSGI", New Action(Of Form)(Sub(s)
                                                                                                                 Buscar(Of DevExpress.XtraTab.XtraTabControl)(s, "XtraTabControl1").SelectedTabPageIndex = 1
                                                                                                                 canales = Filas(Buscar(Of GridControl)(s, "GridCanalesSTR")).Select(Function(r) r("OrdenMatanza").ToString() & ":" & r("OrdenProd").ToString()).ToArray()
                                                                                                                 Pulsar(s, "BBI_Cancelar")
                                                                                                             End Sub))
                                                        Buscar(Of DevExpress.XtraEditors.SimpleButton)(f, "BCanalesMP").PerformClick()
                                                        ' Declaring the lot shows two messages one after the
                                                        ' other, and both are answered with OK.
                                                        Contestar("MessageBoxForm", Boton(DialogResult.OK), "MessageBoxForm", Boton(DialogResult.OK))
                                                        Pulsar(f, "BBI_DeclararLoteSGI")
                                                        f.Close()
                                                    End Sub)
                ' The chain must follow the order in which the windows appear, because each
                ' handler is registered only once the window before it has shown: the order's
                ' data, the carcasses, the country, an input, the animal type, the lot, a No to a
                ' question, then the template.
                Contestar("FormProduccion", New Action(Of Form)(Sub(p)
                                                                   Contestar("FMaestroEditar", New Action(Of Form)(Sub(d) Rellenar(d, "OrdenProd", "OPD-0000001", "Nombre", "Despiece de hoy", "Plantilla", "Despiece", "Fecha", Date.Today)),
                                                                             "FSeleccionCanalesSGI", canalesSgi, "FSeleccion", Elegir("ES"), "Form", Texto("10.20735/V"), "FSeleccion", Elegir("CERDO"), "Form", Texto(lote),
                                                                             "MessageBoxForm", Boton(DialogResult.No), "FormPlantilla", plantilla)
                                                                   ' FormProduccion is closed once the new order has
                                                                   ' been made, before the assertions below run.
                                                                   Pulsar(p, "BBI_NuevaOrdenDespiece")
                                                                   p.Close()
                                                               End Sub))
                ModSubs.Main({"despiece"})
                Assert.Equal({"4"}, pendientes)
                Assert.Equal("Despiece:1:6", String.Join(";", fases.Select(Function(r) r("Plantilla").ToString() & ":" & r("Fase").ToString() & ":" & CDbl(r("Coeficiente")))))
                Assert.Equal("CANAL:6:255", String.Join(";", mp.Select(Function(r) r("ArtGen").ToString() & ":" & CDbl(r("Unidades")) & ":" & CDbl(r("Peso_kg")))))
                Assert.Equal("LOMO:6:36", String.Join(";", pt.Select(Function(r) r("ArtGen").ToString() & ":" & CDbl(r("Unidades")) & ":" & CDbl(r("Peso_kg")))))
                ' The grid's order is not fixed, so the pairs are sorted before comparing; each of
                ' the three imported carcasses must belong to the new order.
                Assert.Equal({"1:OPD-0000001", "2:OPD-0000001", "3:OPD-0000001"}, canales.OrderBy(Function(c) c))
                Dim op = QV.OrdenesProd.DataRow("OPD-0000001")
                Assert.Equal("Despiece:CERDO:ES:LS0001:" & lote, op("TipoOrden").ToString() & ":" & op("TipoAnimal").ToString() & ":" & op("PaisOrigen").ToString() & ":" & op("LoteSacrificio").ToString() & ":" & op("LoteDespiece").ToString())
                Assert.True(IsDate(op("FechaDeclaracionLote")))
                ' In SGI the carcasses are taken into STR, and the cutting lot is declared from their slaughter lot.
                Assert.Equal(3, QV.Core.SGI.db.Db.GetQueryValue_int("SELECT COUNT(*) FROM LIQ_CROTALES WHERE LIQ_CRT_STATE=1 AND LIQ_CRT_DATE_STR IS NOT NULL"))
                ' Exactly one cutting-lot row in SGI must link the new lot to slaughter lot
                ' LS0001; ToSql turns the lot into an SQL literal.
                Assert.Equal(1, QV.Core.SGI.db.Db.GetQueryValue_int("SELECT COUNT(*) FROM LOTES_DESPIECE WHERE LD_LOTE_SACRIFICIO='LS0001' AND LD_LOTE=" & QV.Core.Db.ToSql(lote)))
                Assert.True(QV.Core.Empresa.MatV.Razas.Existe("DUR"))
                Assert.Equal("DAC-0001", QV.Core.Db.GetQueryValue_s("SELECT FichaDAC FROM MV_Explotaciones WHERE Explotacion='ES460010001'"))
                ' A carcass with no SAE sheet of its own keeps its farm's.
                Assert.Equal("DAC-0001", QV.Core.Db.GetQueryValue_s("SELECT MIN(FichaDAC) FROM MV_PartidasLin WHERE Explotacion='ES460010001'"))
            End Sub)
    End Sub

    <Fact>
    Public Sub LineaDeCorteNoRepiteElNumeroDeOtraAnadidaEntreMedias()
        ' The same call makes a new line each time; it runs through Run, like the window code.
        Dim nueva = Function() QV.OrdenesProd.GenerarLineaProduccionCorte("OPC-0000961", "", 0, 0, 0, "Manual", "Expedicion", "", 0, "", "", "", Date.Today,
                                                                       0, 0, 0, 0, 0, 0, StrTrazaCore.__Core.__Empresa.__Produccion.__OrdenProdPt.Estados.Pendiente)
        Try
            Assert.True(Run(nueva))
            ' Line 2 added by another path, as a line moved into the order.
            QV.Core.Db.Execute("INSERT INTO P_OrdenProdPt (OrdenProd, Plantilla, Fase, Linea, Detalle, Estado) VALUES ('OPC-0000961', 'Corte', '1', 2, 1, 'Pendiente')")
            Assert.True(Run(nueva))
            Assert.Equal(3, QV.Core.Db.GetQueryValue_int("SELECT MAX(Linea) FROM P_OrdenProdPt WHERE OrdenProd='OPC-0000961'"))
        Finally
            ' All lines of the order are deleted even when an assertion fails, so the next run
            ' starts from none.
            QV.Core.Db.Execute("DELETE FROM P_OrdenProdPt WHERE OrdenProd='OPC-0000961'")
        End Try
    End Sub

    <Fact>
    Public Sub RecursoElegidoParaLineasDelPlan()
        Run(Sub()
                Pulsar(Principal, "BBI_Detalle")
                Dim f = Principal.MdiChildren.OfType(Of FOrdenesPT)().Last()
                ' Every detail of the order's article 1002 is selected before asking for
                ' resources.
                Seleccionar(Vista(f, "GridDetalle"), Function(r) r("OrdenProd").ToString() = "OPC-0000001" AndAlso r("CodArticulo").ToString() = "1002")
                Contestar("FAsignarAOrdenPT", New Action(Of Form)(Sub(a)
                                                                     Buscar(Of DevExpress.XtraEditors.RadioGroup)(a, "RaSeleccion").SelectedIndex = 3
                                                                     Buscar(Of DevExpress.XtraEditors.SearchLookUpEdit)(a, "SL_Seleccion").EditValue = "R5"
                                                                     Pulsar(a, "BBI_Aceptar")
                                                                 End Sub),
                          "FListaMensajes", New Action(Of Form)(Sub(l) l.Close()))
                Pulsar(f, "BBI_AsignarRecursos")
                ' The key joins OrdenProd, Plantilla, Fase, Linea and Detalle with commas, the
                ' same order OrdenDePrueba uses for its fields.
                Dim dr = QV.OrdenProdPt.DataRow("OPC-0000001,Corte,1,2,1")
                ' Choosing resource R5 must also fill the line's people and kg per minute from it:
                ' 5 and 15.
                Assert.Equal("R5:5:15", dr("Recursos").ToString() & ":" & CInt(dr("Personas")) & ":" & CDbl(dr("kg_Minuto")))
                f.Close()
            End Sub)
    End Sub

    <Fact>
    Public Sub OrdenDeDespieceSeClonaYDeclaraSuLote()
        Run(Sub()
                Dim lote = "6ESP" & SL.Datos.Fecha.DiaJuliano_s(Date.Today) & Format(Date.Today, "yy").Substring(1) & "0100"
                QV.OrdenesProd.Nuevo({"OrdenProd", "Nombre", "Plantilla", "TipoOrden", "Fecha", "LoteDespiece", "LoteSacrificio", "PaisOrigen", "PaisCrianza", "PaisSacrificio", "Estado"},
                                     {"OPD-0000900", "Despiece a clonar", "Corte", "Despiece", Date.Today, lote, "LS0001", "ES", "ES", "ES", "Pendiente"})
                Dim ya As Boolean
                ' The first declaration reports that the lot was not declared before; the second
                ' still succeeds but reports that it already was.
                Assert.True(QV.OrdenesProd.DeclararLoteStr("OPD-0000900", ya))
                Assert.False(ya)
                Assert.True(QV.OrdenesProd.DeclararLoteStr("OPD-0000900", ya))
                Assert.True(ya)
                Assert.NotNull(QV.OrdenesProd.ValorCampo("OPD-0000900", "FechaDeclaracionLote"))
                Assert.Equal("LS0001", QV.Core.SGI.db.DimeValorCampo("SELECT LD_LOTE_SACRIFICIO FROM LOTES_DESPIECE WHERE LD_LOTE='" & lote & "'"))
                Dim manana = Date.Today.AddDays(1)
                Dim nuevo As String = Nothing
                Contestar("FormPlantilla", New Action(Of Form)(Sub(p)
                                                                  ' The code the clone will take is read before
                                                                  ' cloning, so the clone can be found afterwards.
                                                                  nuevo = QV.OrdenesProd.NuevoCodigo()
                                                                  ' The first input is answered with tomorrow's date
                                                                  ' and the second with today's, then a No to the
                                                                  ' question that follows.
                                                                  Contestar("Form", Texto(Format(manana, "d")), "Form", Texto(Format(Date.Today, "d")),
                                                                            "MessageBoxForm", Boton(DialogResult.No))
                                                                  Pulsar(p, "BBI_ClonarOrden")
                                                                  p.Close()
                                                              End Sub))
                QV.OrdenesProd.WinPantallaEditar("OPD-0000900")
                Dim c = QV.OrdenesProd.DataRow(nuevo)
                Assert.Equal("Despiece a clonar", c("Nombre").ToString())
                Assert.Equal(manana, CDate(c("Fecha")))
                ' Only the Julian day changes: Substring(7) keeps what follows 6ESP and, as the
                ' test takes it, a three-character day, so the clone's lot is the original's with
                ' tomorrow's day.
                Assert.Equal("6ESP" & SL.Datos.Fecha.DiaJuliano_s(manana) & lote.Substring(7), c("LoteDespiece").ToString())
                Assert.True(IsDBNull(c("FechaDeclaracionLote")))
            End Sub)
    End Sub

    <Fact>
    Public Sub OrdenDeTrabajoSecuenciadaYActivada()
        Run(Sub()
                ' The work order starts as Provisional on line C22 with Orden 0, in the seeded
                ' order OPC-0000001.
                QV.OrdenesTrabajo.Nuevo({"OrdenTrabajo", "Nombre", "Estado", "CodArticulo", "Fecha", "LineaProduccion", "Orden", "OrdenProd"},
                                        {"OT-0000900", "Lomo adobado 300 g", "Provisional", "1003", Date.Today, "C22", 0, "OPC-0000001"})
                Pulsar(Principal, "BBI_SecuenciarOT")
                Dim f = Principal.MdiChildren.OfType(Of FSecuenciarOT)().Last()
                Seleccionar(Vista(f, "GridOTs"), "OrdenTrabajo", "OT-0000900")
                Contestar("FSeleccion", Elegir("C22"), "MessageBoxForm", Boton(DialogResult.OK))
                Buscar(Of DevExpress.XtraEditors.SimpleButton)(f, "BAsignarLinea").PerformClick()
                Assert.Equal("C22", QV.OrdenesTrabajo.ValorCampo_s("OT-0000900", "LineaProduccion"))
                Contestar("MessageBoxForm", Boton(DialogResult.OK))
                ' Assigning the default line moves the work order from C22 to C21, which the next
                ' assertion checks.
                Buscar(Of DevExpress.XtraEditors.SimpleButton)(f, "BAsignarLineaDefecto").PerformClick()
                Assert.Equal("C21", QV.OrdenesTrabajo.ValorCampo_s("OT-0000900", "LineaProduccion"))
                Seleccionar(Vista(f, "GridLineas"), "LineaProduccion", "C21")
                Seleccionar(Vista(f, "GridOTsLinea"), "OrdenTrabajo", "OT-0000900")
                ' Sequencing asks a question, answered No, then asks for a time in a plain input
                ' form, answered 07:30 with OK, then shows a message.
                Contestar("MessageBoxForm", Boton(DialogResult.No), "Form", New Action(Of Form)(Sub(i)
                                                                                                        i.Controls.OfType(Of TextBox)().First().Text = "07:30"
                                                                                                        i.Controls.OfType(Of Button)().First(Function(b) b.Text = "OK").PerformClick()
                                                                                                    End Sub),
                          "MessageBoxForm", Boton(DialogResult.OK))
                Buscar(Of DevExpress.XtraEditors.SimpleButton)(f, "BOtLineaSecuenciar").PerformClick()
                Assert.Equal("Secuenciada", QV.OrdenesTrabajo.ValorCampo_s("OT-0000900", "Estado"))
                ' The time typed becomes the planned activation: today plus 7.5 hours.
                Assert.Equal(Date.Today.AddHours(7.5), CDate(QV.OrdenesTrabajo.ValorCampo("OT-0000900", "FechaPrevActivacion")))
                Dim activada = ""
                ' Activating the next work order of OPC-0000001 on C21 must pick the one just
                ' sequenced and make it Activa.
                Assert.True(QV.OrdenesTrabajo.ActivarSiguiente("OPC-0000001", "C21", activada))
                Assert.Equal("OT-0000900", activada)
                Assert.Equal("Activa", QV.OrdenesTrabajo.ValorCampo_s("OT-0000900", "Estado"))
                ' A day with no work orders still lists every line.
                Buscar(Of DevExpress.XtraEditors.ButtonEdit)(f, "TFecha").Text = Format(Date.Today.AddDays(20), "d")
                Pulsar(f, "BBI_RehacerLista")
                Dim lineas = Filas(Buscar(Of GridControl)(f, "GridLineas")).Select(Function(r) r("LineaProduccion").ToString()).ToList()
                Assert.Contains("C21", lineas)
                Assert.Contains("C22", lineas)
                f.Close()
                ' Line 21 keeps only the seed's active work order for the other tests.
                QV.Core.Db.ExecuteWithParameters("DELETE FROM P_OrdenTrabajo WHERE OrdenTrabajo=@p0", "OT-0000900")
            End Sub)
    End Sub

    <Fact>
    Public Sub NecesidadesDeMateriaPrimaDelPlan()
        ' Article 1002 is also needed the day after: a day of its own, after 1003's.
        QV.Core.Db.Execute("INSERT INTO P_OrdenProdPt (OrdenProd, Plantilla, Fase, Linea, Detalle, Origen, ArtGen, Nombre, CodArticulo, Familia, Unidades, Cajas, Peso_kg, Orden," &
                           " FechaEntrega, TipoCliente, Cliente, Centro, Estado) VALUES ('OPC-0000960', 'Corte', '1', 1, 1, 'Manual', 'LOMO', 'Panceta en tiras 400 g', '1002', 'PANC', 100, 10, 40, 1," &
                           " CAST(GETDATE() + 2 AS DATE), 'C', '00909', '01', 'Pendiente')")
        ' The Finally removes the extra order line whatever the assertions do.
        Try
            Run(Sub()
                    Pulsar(Principal, "BBI_MateriaPrima")
                    Dim f = Principal.MdiChildren.OfType(Of FrmPlanMateriaPrima)().Last()
                    Pulsar(f, "BBI_RehacerLista")
                    Assert.Contains(Filas(Buscar(Of GridControl)(f, "GridStock")), Function(r) r("PLU").ToString() = "1003")
                    Buscar(Of DevExpress.XtraEditors.SimpleButton)(f, "BRehacerGridNecesidades").PerformClick()
                    Dim fila = Filas(Buscar(Of GridControl)(f, "GridNecesidadesPLU")).First(Function(r) r("PLU").ToString() = "1003")
                    ' The needs grid names its columns by Spanish weekday abbreviation plus
                    ' two-digit day, with Nec_, Act_ and Dif_ prefixes for need, stock and
                    ' difference.
                    Dim dia = Function(n As Integer) VALRITO.Types.Date.WeekDayAbreviature_ES(Date.Today.AddDays(n)) & Format(Date.Today.AddDays(n), "dd")
                    ' For article 1003 tomorrow, LOMO is needed 150 against 100 available, leaving
                    ' a difference of 150 − 100 = 50.
                    Assert.Equal("LOMO:150:100:50", fila("Generico").ToString() & ":" & CDbl(fila("Nec_" & dia(1))) & ":" & CDbl(fila("Act_" & dia(1))) & ":" & CDbl(fila("Dif_" & dia(1))))
                    Assert.True(IsDBNull(fila("Nec_" & dia(2))))
                    ' The day after tomorrow, which has no need for 1003, must still have its
                    ' columns right after tomorrow's Dif column, so each day's columns stay
                    ' together in date order.
                    Assert.Equal(fila.Table.Columns.IndexOf("Dif_" & dia(1)) + 1, fila.Table.Columns.IndexOf("Nec_" & dia(2)))
                    f.Close()
                End Sub)
        Finally
            QV.Core.Db.Execute("DELETE FROM P_OrdenProdPt WHERE OrdenProd='OPC-0000960'")
        End Try
    End Sub

    <Fact>
    Public Sub MateriaPrimaConPluEntraEnTransformacion()
        ' Raw material slaughtered three days ago, given PLU 1001 by hand: its days of use from the parameters, and it enters line 21.
        QV.Core.Db.Execute("INSERT INTO ELEM_RECEPCION (ID, COD_PALET, COD_ARTICULO, PESO_BRUTO, TARA, NUM_BULTOS, NumCajas, NumUnidades, Lote2Origen, FECHA_PROD, FECHA_MATANZA," &
                           " PAIS_ORIGEN, PAIS_CRIANZA, PAIS_SACRIFICIO, PAIS_DESPIECE, DESTINO, COD_UBICACION, TipoRegistro, ESTADO, FECHACREA)" &
                           " VALUES ('0000000000095', '384360200000000950', '9001', 25.2, 1.2, 1, 1, 1, 'LD0101', GETDATE() - 1, GETDATE() - 3, 'ES', 'ES', 'ES', 'ES'," &
                           " 'Almacen', 'MP01', 'MateriaPrima', 'Correcto', GETDATE() - 1)")
        Run(Sub()
                Pulsar(Principal, "BBI_MateriaPrima")
                Dim f = Principal.MdiChildren.OfType(Of FrmPlanMateriaPrima)().Last()
                Pulsar(f, "BBI_RehacerLista")
                Seleccionar(Vista(f, "GridStock"), "Id", "0000000000095")
                ' The PLU-by-formula view is switched off before the manual PLU is assigned.
                Obtener(Of DevExpress.XtraBars.BarToggleSwitchItem)(f, "BTS_VerPluFormula").Checked = False
                ' The PLU 1001 is picked from the selection window and the confirmation is
                ' answered with OK; both handlers are registered before the button is pressed.
                Contestar("FSeleccion", Elegir("1001"), "MessageBoxForm", Boton(DialogResult.OK))
                Buscar(Of DevExpress.XtraEditors.SimpleButton)(f, "BAsignarPluMan").PerformClick()
                f.Close()
            End Sub)
        Dim e = QV.Core.Empresa.ProduccionElementos.DataRow("0000000000095")
        ' The element slaughtered three days ago must take article 1001 and be usable from today.
        Assert.Equal("1001:" & Date.Today.ToString("d"), e("CodArticuloFinal").ToString() & ":" & CDate(e("UtilidadDesde")).ToString("d"))
        EntradaTransformacionTests.EnVentana(Of FEntradaTransformacion)("BBI_EntradaTransformacion", Sub(w)
                                                                                                      EntradaTransformacionTests.Escanear(w, "L-C21")
                                                                                                      EntradaTransformacionTests.Escanear(w, "0000000000095")
                                                                                                  End Sub)
        Assert.Equal("Transformacion", QV.Core.Empresa.ProduccionElementos.ValorCampo_s("0000000000095", "DESTINO"))
    End Sub

    <Fact>
    Public Sub ListadoDeMateriaPrimaPorOrden()
        Run(Sub()
                Pulsar(Principal, "BBI_ListadoMateriaPrima")
                Dim f = Principal.MdiChildren.OfType(Of FMateriaPrima)().Last()
                Buscar(Of DevExpress.XtraEditors.ComboBoxEdit)(f, "CoEstadoOT").EditValue = "Activa"
                Pulsar(f, "BBI_RehacerLista")
                Assert.Contains(Filas(Buscar(Of GridControl)(f, "GridOTs")), Function(r) r("OrdenTrabajo").ToString() = "OT-0000001")
                ' The second option of RaTipoOrden, with state OT_Generadas, lists
                ' production-order lines, and the seeded line of article 1002 must appear.
                Buscar(Of DevExpress.XtraEditors.RadioGroup)(f, "RaTipoOrden").SelectedIndex = 1
                Buscar(Of DevExpress.XtraEditors.ComboBoxEdit)(f, "CoEstadoOP").EditValue = "OT_Generadas"
                Pulsar(f, "BBI_RehacerLista")
                Assert.Contains(Filas(Buscar(Of GridControl)(f, "GridOTs")), Function(r) r("OrdenProd").ToString() = "OPC-0000001" AndAlso r("CodArticulo").ToString() = "1002")
                f.Close()
            End Sub)
    End Sub

    <Fact>
    Public Sub BorrarUnaPlantillaBorraSusFasesYLineas()
        QV.Plantillas.Nuevo({"Plantilla", "Nombre"}, {"Borrable", "Plantilla a borrar"})
        QV.PlantillaFases.Nuevo({"Plantilla", "Fase", "Nombre", "Orden"}, {"Borrable", "1", "Única", 1})
        QV.PlantillaMp.Nuevo({"Plantilla", "Fase", "Linea", "ArtGen", "Orden"}, {"Borrable", "1", 1, "LOMO", 1})
        QV.PlantillaPt.Nuevo({"Plantilla", "Fase", "Linea", "ArtGen", "Orden"}, {"Borrable", "1", 1, "LOMO", 1})
        ' Deleting the template must also remove its phases, raw-material lines and product lines,
        ' which the loop checks table by table.
        Assert.True(QV.Plantillas.Borrar("Borrable"))
        For Each t In {"P_Plantillas", "P_PlantillaFases", "P_PlantillaMp", "P_PlantillaPt"}
            Assert.Equal(0, QV.Core.Db.GetQueryValue_int("SELECT COUNT(*) FROM " & t & " WHERE Plantilla='Borrable'"))
        Next
    End Sub

    ''' <summary>Lines of an order of its own (OPC-0000950), in Orden 1, 2, 3: articles 1001, 1002, 1003.</summary>
    Private Shared Function OrdenDePrueba(estado As String) As String
        Dim op = "OPC-0000950"
        ' The order's earlier lines are deleted first, so each test starts with the same three
        ' lines.
        QV.OrdenProdPt.Borrar_C("OrdenProd='" & op & "'")
        For i = 1 To 3
            QV.OrdenProdPt.Nuevo({"OrdenProd", "Plantilla", "Fase", "Linea", "Detalle", "Orden", "CodArticulo", "Unidades", "Peso_kg", "UnidadesProd", "kgProd", "Estado"},
                                 {op, "Corte", "1", i, 1, i, "100" & i, 100 * i, 40 * i, 10 * i, 4 * i, estado})
        Next
        Return op
    End Function

    <Fact>
    Public Sub UnaLineaEnProduccionNoCambiaDeLinea()
        Dim op = OrdenDePrueba("OT_EnProduccion")
        Dim log As New SW.FListaMensajes
        ' A line in production must refuse a new production line and leave an error in the log.
        Assert.False(QV.OrdenProdPt.AsignarLineaProduccion(QV.OrdenProdPt.DataRow(op & ",Corte,1,1,1"), "C22", log))
        Assert.True(log.HayErrores)
        QV.OrdenProdPt.Actualizar(op & ",Corte,1,1,1", {"Estado"}, {"Pendiente"})
        ' Once the line is back to Pendiente, assigning "~OP" must succeed and leave it on C21.
        Assert.True(QV.OrdenProdPt.AsignarLineaProduccion(QV.OrdenProdPt.DataRow(op & ",Corte,1,1,1"), "~OP", log))
        Assert.Equal("C21", QV.OrdenProdPt.ValorCampo_s(op & ",Corte,1,1,1", "LineaProduccion"))
    End Sub

    <Fact>
    Public Sub LineasDelPlanSeReordenanDividenYDetallan()
        Dim op = OrdenDePrueba("Pendiente")
        Assert.True(QV.OrdenProdPt.CambiarOrden(op & ",Corte,1,3,1", True, 1))
        Assert.Equal("1003,1001,1002", String.Join(",", QV.OrdenProdPt.DataTable("CodArticulo", "OrdenProd='" & op & "'", "Orden", False, True).Rows.Cast(Of DataRow)().Select(Function(r) r(0).ToString())))
        Dim nuevo = QV.OrdenProdPt.Dividir_PT(op & ",Corte,1,2,1")
        Assert.Equal(op & ",Corte,1,2,2", nuevo)
        Assert.Equal("20:180:0", CDbl(QV.OrdenProdPt.ValorCampo(op & ",Corte,1,2,1", "Unidades")) & ":" & CDbl(QV.OrdenProdPt.ValorCampo(nuevo, "Unidades")) & ":" & CDbl(QV.OrdenProdPt.ValorCampo(nuevo, "UnidadesProd")))
        Assert.True(QV.OrdenProdPt.EliminarDetalle(op, "Corte", "1", 2))
        ' Two articles are passed, but the assertion expects one detail only, for 1001 with 6
        ' units: the entry with quantity 0 makes no line.
        Assert.True(QV.OrdenProdPt.GenerarDetalle(op, "Corte", "1", 2, {"1001", "1003"}, {6D, 0D}, {"L1", ""}, {"Expedicion", ""}, {"PV-0001", ""}, {1, 0}, {"00909", ""}))
        Dim det = QV.OrdenProdPt.DataTable("*", "OrdenProd='" & op & "' AND Linea=2", "Detalle", False, True).Rows.Cast(Of DataRow)().ToList()
        Assert.Equal("1:1001:6:3:PV-0001", String.Join(";", det.Select(Function(r) r("Detalle").ToString() & ":" & r("CodArticulo").ToString() & ":" & CDbl(r("Unidades")) & ":" & CDbl(r("Peso_kg")) & ":" & r("CodPedido").ToString())))
    End Sub

    <Fact>
    Public Sub OrdenSeVeEnVistaPreviaYSeImprime()
        Run(Sub()
                Dim vista As String = Nothing, impresos = 0
                ' The test counts the files in this folder to see how many jobs reached the
                ' printer queue.
                Dim cola = IO.Path.Combine(IO.Path.GetTempPath(), "printer", "default")
                Responder(Of FOrdenCorte)(Sub(fc)
                                              ' The preview is recognised by its title and its
                                              ' list is kept as text; this handler is registered
                                              ' before Vista previa is pressed.
                                              Responder(Of Form)(Sub(p)
                                                                     vista = String.Join("|", p.Controls.OfType(Of ListView)().Single().Items.Cast(Of ListViewItem)().Select(Function(x) x.SubItems(0).Text & " " & x.SubItems(1).Text))
                                                                     p.Close()
                                                                 End Sub, Function(p) p.Text.StartsWith("Vista previa"))
                                              Pulsar(fc, "BBI_VistaPrevia")
                                              ' The files are counted before printing, zero when
                                              ' the folder does not exist yet, so exactly one new
                                              ' file must appear.
                                              Dim antes = If(IO.Directory.Exists(cola), IO.Directory.GetFiles(cola).Length, 0)
                                              Pulsar(fc, "BBI_Imprimir")
                                              impresos = IO.Directory.GetFiles(cola).Length - antes
                                              Pulsar(fc, "BBI_Cancelar")
                                          End Sub)
                ' Opening the order for editing shows the FOrdenCorte that the handler above works
                ' on.
                QV.OrdenesProd.WinPantallaEditar("OPC-0000001")
                Assert.Contains("OPC-0000001 Corte de hoy", vista)
                Assert.Equal(1, impresos)
            End Sub)
    End Sub

    <Fact>
    Public Sub LineaParaLasLineasDeUnaFechaDeProduccionDelResumen()
        Run(Sub()
                Dim aviso As String = Nothing, lineas = 0
                Responder(Of FOrdenCorte)(Sub(fc)
                                              Buscar(Of DevExpress.XtraTab.XtraTabControl)(fc, "XtraTabControl1").SelectedTabPageIndex = 1
                                              Buscar(Of DevExpress.XtraEditors.CheckEdit)(fc, "ChAgruparPorFechaProd").Checked = True
                                              Seleccionar(Vista(fc, "GridResumen"), Function(r) True)
                                              ' The button opens either the assignment window or a
                                              ' message; the handler reads the window's _seleccion
                                              ' rows or the message text and closes it.
                                              Responder(Of Form)(Sub(w)
                                                                     If TypeOf w Is FAsignarAOrdenPT Then lineas = Obtener(Of DataTable)(w, "_seleccion").Rows.Count Else aviso = Obtener(Of String)(w, "msgbox_text")
                                                                     w.Close()
                                                                 End Sub, Function(w) TypeOf w Is FAsignarAOrdenPT OrElse w.GetType().Name = "MessageBoxForm")
                                              Buscar(Of DevExpress.XtraEditors.SimpleButton)(fc, "BResumenAsignarLineaProd").PerformClick()
                                              Pulsar(fc, "BBI_Cancelar")
                                          End Sub)
                QV.OrdenesProd.WinPantallaEditar("OPC-0000001")
                Assert.Null(aviso)
                ' With no message and two lines in the assignment, the grouping by production date
                ' passed the two lines of the summary.
                Assert.Equal(2, lineas)
            End Sub)
    End Sub

    <Fact>
    Public Sub UnidadesPrevistasDeLosPedidosSeCalculan()
        Run(Sub()
                QV.OrdenesProd.Nuevo({"OrdenProd", "Nombre", "Plantilla", "TipoOrden", "Fecha", "Estado"}, {"OPD-0000950", "Despiece con pedidos", "Corte", "Despiece", Date.Today, "Pendiente"})
                Responder(Of FormPlantilla)(Sub(p)
                                                ' The orders' tab, all the fresh orders' lines (not only those of the current line's articles).
                                                Buscar(Of DevExpress.XtraTab.XtraTabControl)(p, "XtraTabControlDetalle").SelectedTabPage = Buscar(Of DevExpress.XtraTab.XtraTabPage)(p, "XtraTabPagePedidos")
                                                ' Unchecking this shows the lines of every fresh
                                                ' order, not only those of the current line's
                                                ' articles, so PV-0003 can be selected.
                                                Buscar(Of DevExpress.XtraEditors.CheckEdit)(p, "ChPedVerSoloFilaActual").Checked = False
                                                Buscar(Of DevExpress.XtraEditors.SimpleButton)(p, "BRehacerListaPed").PerformClick()
                                                Seleccionar(Vista(p, "GridPedidos"), "Cód.pedido", "PV-0003")
                                                Buscar(Of DevExpress.XtraEditors.SimpleButton)(p, "BCalcularUnidades").PerformClick()
                                                p.Close()
                                            End Sub)
                QV.OrdenesProd.WinPantallaEditar("OPD-0000950")
                Assert.Equal(300, QV.Core.Db.GetQueryValue_int("SELECT UdPrevistas FROM TB_ELEM_PEDIDO WHERE COD_PEDIDO='PV-0003' AND SIGES_NMLINEA=1"))
            End Sub)
    End Sub

End Class

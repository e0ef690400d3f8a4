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

    Private Shared Function Vista(f As Control, grid As String) As GridView
        Return CType(Buscar(Of GridControl)(f, grid).MainView, GridView)
    End Function

    ''' <summary>Selects the rows of the view whose column holds one of the values.</summary>
    Private Shared Sub Seleccionar(v As GridView, columna As String, ParamArray valores As String())
        v.ClearSelection()
        For i = 0 To v.RowCount - 1
            If valores.Contains(v.GetDataRow(i)(columna).ToString()) Then v.FocusedRowHandle = i : v.SelectRow(i)
        Next
    End Sub

    Private Shared Function Pte(dias As Integer) As String
        Return "PTE-" & Date.Today.AddDays(dias).ToString("yyMMdd")
    End Function

    <Fact>
    Public Sub PrevisionesYPedidosSeImportanConLineaYRecursos()
        Run(Sub()
                Pulsar(Principal, "BBI_Detalle")
                Dim f = Principal.MdiChildren.OfType(Of FOrdenesPT)().Last()
                Assert.Contains(Filas(Buscar(Of GridControl)(f, "GridDetalle")), Function(r) r("OrdenProd").ToString() = "OPC-0000001")
                Obtener(Of StrDX.GroupControlFechas)(f, "GrFecha").FechaHasta = Format(Date.Today.AddDays(2), "d")
                Dim log As String = Nothing
                Responder(Of SW.FListaMensajes)(Sub(l)
                                                    log = String.Join("|", l.Controls.OfType(Of ListBox)().First().Items.Cast(Of String)())
                                                    l.Close()
                                                End Sub)
                Pulsar(f, "BBI_Importar")
                Hasta(Function() log IsNot Nothing)
                Dim prev = QV.OrdenProdPt.DataTable("*", "Origen='Prevision'", "FechaEntrega", False, True).Rows.Cast(Of DataRow)().ToList()
                Assert.Equal({Pte(1), Pte(2)}, prev.Select(Function(r) r("OrdenProd").ToString()))
                Assert.Equal({"1001:C21:R4", "1002:C22:R3"}, prev.Select(Function(r) r("CodArticulo").ToString() & ":" & r("LineaProduccion").ToString() & ":" & r("Recursos").ToString()))
                Assert.Equal(960D, CDec(prev(0)("Unidades")))
                f.Close()
            End Sub)
    End Sub

    <Fact>
    Public Sub OrdenDeCorteConLineasDePedidosSeleccionados()
        Run(Sub()
                Dim codigo As String = Nothing, lineas As DataRow() = Nothing
                Responder(Of FOrdenCorte)(Sub(fc)
                                              Buscar(Of DevExpress.XtraEditors.TextEdit)(fc, "TNombre").Text = "Corte del pedido PV-0003"
                                              Buscar(Of DevExpress.XtraEditors.ButtonEdit)(fc, "TFecha").Text = Format(Date.Today, "d")
                                              Responder(Of FSeleccionarPedidos)(Sub(sp)
                                                                                    Seleccionar(Vista(sp, "GridPedidos"), "CodPedido", "PV-0003")
                                                                                    Pulsar(sp, "BBI_Aceptar")
                                                                                End Sub)
                                              Buscar(Of DevExpress.XtraEditors.SimpleButton)(fc, "BNuevoDesdePedido").PerformClick()
                                              codigo = Buscar(Of DevExpress.XtraEditors.LabelControl)(fc, "LOrdenProd").Text
                                              lineas = Filas(Buscar(Of GridControl)(fc, "GridLineas"))
                                              Pulsar(fc, "BBI_Aceptar")
                                          End Sub)
                Pulsar(Principal, "BBI_NuevaOrdenCorte")
                Hasta(Function() lineas IsNot Nothing)
                Assert.StartsWith("OPC-", codigo)
                Assert.Equal("Corte del pedido PV-0003", QV.OrdenesProd.ValorCampo_s(codigo, "Nombre"))
                Dim l = Assert.Single(lineas)
                Assert.Equal("PV-0003:1002:C22:R3", l("CodPedido").ToString() & ":" & l("CodArticulo").ToString() & ":" & l("LineaProduccion").ToString() & ":" & l("Recursos").ToString())
                Assert.Equal(codigo, QV.Core.Db.GetQueryValue_s("SELECT OP_Codigo FROM TB_ELEM_PEDIDO WHERE COD_PEDIDO='PV-0003'"))
            End Sub)
    End Sub

End Class

Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views.Grid
Imports StrTrazaCore
Imports EcmPlcBase

''' <summary>
''' The jobs of FrmPaletizadoAutomatico (Paletizado automático in FormProduccion) and of the windows it opens: the box
''' reader of the towers (FrmPaletizadoAutomaticoVisor, on the PLC stand-in) and the packing viewer of each line
''' (FrmPaletizadoAutomaticoVisorEncajado); and the rules of the automatic pallets.
''' </summary>
<Collection("Línea de encajado")>
Public Class PaletizadoAutomaticoTests
    Implements IDisposable

    Private ReadOnly _l As LineaEncajado
    Private ReadOnly _pa As FrmPaletizadoAutomatico

    ''' <summary>The window open on today's order, its plan without pallets.</summary>
    Public Sub New(l As LineaEncajado)
        _l = l
        LineaEncajado.Empezar()
        Dim db = QV.Core.Db
        db.Execute("DELETE FROM P_PaletsAutLin")
        db.Execute("DELETE FROM P_PaletsAut")
        db.Execute("UPDATE P_OrdenProdPt SET FechaGeneracionPalets=NULL WHERE OrdenProd='OPC-0000001'")
        ' Line 21's product line as seeded (half made), whatever the packing tests made since.
        db.Execute("UPDATE P_OrdenProdPt SET CajasProd=30, UnidadesProd=240 WHERE OrdenProd='OPC-0000001' AND Linea=1")
        LineaEncajado.Lanzar(Sub() Pulsar(Principal, "BBI_PaletizadoAutomatico"))
        LineaEncajado.Esperar(Function() LineaEncajado.Ventana(Of FrmPaletizadoAutomatico)() IsNot Nothing AndAlso Obtener(Of Control)(LineaEncajado.Ventana(Of FrmPaletizadoAutomatico)(), "LOP").Text = "OPC-0000001")
        _pa = Run(Function() LineaEncajado.Ventana(Of FrmPaletizadoAutomatico)())
    End Sub

    Private Sub Apretar(f As Form, boton As String, ParamArray respuestas As Action(Of Form)())
        Run(Sub()
                LineaEncajado.Contestar(respuestas)
                Obtener(Of SimpleButton)(f, boton).PerformClick()
            End Sub)
    End Sub

    ''' <summary>All the lines and no work order chosen, then Generar palets (the second shown typed, Yes), closing the message that says how many; that message.</summary>
    Private Function Generar() As String
        Dim visto As New List(Of String)
        Apretar(_pa, "BTodas")
        Run(Sub() Obtener(Of ComboBoxEdit)(_pa, "CoOT").EditValue = "")
        Apretar(_pa, "BGenerarPalets", LineaEncajado.Escribir("{n}"), LineaEncajado.Boton(DialogResult.Yes), LineaEncajado.Boton(DialogResult.OK, visto))
        Return visto.Single()
    End Function

    Private Function Palets() As DataRow()
        Return QV.Core.Db.GetDataTable("SELECT IdPalet, LineaProduccion, CodArticulo, NumCajasPrevistas, UnidadesPrevistas, Picos, Estado, FechaAnulacion FROM P_PaletsAut ORDER BY IdPalet").Rows.Cast(Of DataRow)().ToArray()
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        LineaEncajado.Terminar()
    End Sub

    <Fact>
    Public Sub PaletsGeneradosDelPlanYUnoAnulado()
        Dim pendiente21 = QV.Core.Db.GetQueryValue_int("SELECT CAST(Cajas-COALESCE(CajasProd,0) AS INT) FROM P_OrdenProdPt WHERE LineaProduccion='C21'")
        Dim generados = Generar()
        ' Line 22: 60 boxes, a full pallet of 1002; line 21: what is left of 1001, a peak.
        Dim p = Palets()
        Assert.Equal({"C21 1001 " & pendiente21 & " " & pendiente21 * 8 & " True Pendiente", "C22 1002 60 600 False Pendiente"},
                     p.Select(Function(r) $"{r(1)} {r(2)} {r(3)} {r(4)} {CBool(r(5))} {r(6)}").OrderBy(Function(x) x).ToArray())
        Assert.Equal("2 palets generados", generados)
        ' The list by pallet (not grouped), to cancel the peak: Yes, and SI typed.
        Run(Sub() Obtener(Of CheckEdit)(_pa, "ChAgrupado").Checked = False)
        Dim grid = Obtener(Of GridControl)(_pa, "GridPalets")
        Assert.Equal(2, Run(Function() Filas(grid).Length))
        Dim id = p.First(Function(r) r(1).ToString() = "C21")(0)
        Run(Sub()
                Dim v = CType(grid.MainView, GridView)
                v.FocusedRowHandle = Enumerable.Range(0, v.RowCount).First(Function(i) v.GetDataRow(i)("IdPalet").Equals(id))
            End Sub)
        Apretar(_pa, "BBorrarPalet", LineaEncajado.Boton(DialogResult.Yes), LineaEncajado.Escribir("SI"))
        Assert.False(IsDBNull(Palets().First(Function(r) r(0).Equals(id))("FechaAnulacion")))
        Assert.Equal({"C22"}, Run(Function() Filas(grid).Select(Function(r) r("LineaProduccion").ToString()).ToArray()))
    End Sub

    <Fact>
    Public Sub LectorDeTorresRegistraLaCajaEnElPaletDeSuArticulo()
        Generar()
        ' Iniciar lecturas: the reader of the towers (PLC of kind S7) and the packing viewers of the lines (two messages).
        Apretar(_pa, "BIniciarLecturas", LineaEncajado.Boton(DialogResult.OK), LineaEncajado.Boton(DialogResult.OK))
        LineaEncajado.Esperar(Function() LineaEncajado.Ventana(Of FrmPaletizadoAutomaticoVisor)()?.Enabled)
        ' A tower of one box read, its DataMatrix from line 21's labeller.
        _l.EscribirInt(LineaEncajado.DB_CAJAS, __StrPidCajas.TIPO_CAJA, 1)
        _l.EscribirTexto(LineaEncajado.DB_CAJAS, __StrPidCajas.CAJA1, 20, "10000001")
        _l.EscribirTexto(LineaEncajado.DB_CAJAS, __StrPidCajas.DATAMATRIX, 100, "(01)08436020010019(10)L21001(91)C21")
        _l.EscribirInt(LineaEncajado.DB_CAJAS, __StrPidCajas.RESPUESTA, 0)
        _l.EscribirInt(LineaEncajado.DB_CAJAS, __StrPidCajas.LECTURA, 1)
        LineaEncajado.Esperar(Function() _l.LeerInt(LineaEncajado.DB_CAJAS, __StrPidCajas.RESPUESTA) <> 0)
        Assert.Equal(1, _l.LeerInt(LineaEncajado.DB_CAJAS, __StrPidCajas.RESPUESTA))
        Assert.Equal("10000001", _l.LeerTexto(LineaEncajado.DB_CAJAS, __StrPidCajas.CAJA_RESPONDIDA, 20))
        Dim palet = Palets().Single(Function(r) r(1).ToString() = "C21")
        Assert.Equal("Iniciado", palet("Estado"))
        Dim linea = QV.Core.Db.GetDataTableWithParameters("SELECT IdCaja1, NumCajas, Lote FROM P_PaletsAutLin WHERE IdPalet=@p0", palet(0)).Rows.Cast(Of DataRow)().Single()
        Assert.Equal({"10000001", "1", "L21001"}, linea.ItemArray.Select(Function(x) x.ToString()).ToArray())
    End Sub

    <Fact>
    Public Sub VisorDeEncajadoMuestraLosPaletsPendientesDeLaLinea()
        Generar()
        Apretar(_pa, "BIniciarLecturas", LineaEncajado.Boton(DialogResult.OK), LineaEncajado.Boton(DialogResult.OK))
        Dim v = Run(Function() Application.OpenForms.OfType(Of FrmPaletizadoAutomaticoVisorEncajado)().Single(Function(f) Obtener(Of Control)(f, "LLinea").Text = "C21"))
        Run(Sub() Obtener(Of ComboBoxEdit)(v, "CoCodArticulo").EditValue = "1001")
        Dim palet = Palets().Single(Function(r) r(1).ToString() = "C21")
        Dim lista = Run(Function() Filas(Obtener(Of GridControl)(v, "GridPalets")))
        Assert.Equal({palet(0).ToString() & " " & palet(3).ToString()}, lista.Select(Function(r) r("IdPalet").ToString() & " " & r("CajasPreparar").ToString()).ToArray())
    End Sub

    <Fact>
    Public Sub PaletsEmparejadosPalletCompletoYCajaRepetida()
        Dim pa = QV.PaletsAut
        ' Two peaks of 1001 on line 21 that fit on one pallet are paired: the first receives the boxes of the second.
        QV.Core.Db.Execute("UPDATE P_OrdenProdPt SET LineaProduccion='C21', CodArticulo='1001', Cajas=CajasProd+20, Unidades=UnidadesProd+160 WHERE OrdenProd='OPC-0000001' AND Linea=1")
        QV.Core.Db.Execute("UPDATE P_OrdenProdPt SET LineaProduccion='C21', CodArticulo='1001', Cajas=12, CajasProd=0, Unidades=96, UnidadesProd=0 WHERE OrdenProd='OPC-0000001' AND Linea=2")
        Try
            Assert.Equal(2, pa.GenerarPalets(__Core.__Empresa.__Produccion.__PaletsAut.ProcedimientoGeneracionPalets.PorArticulo, "OPC-0000001", "", "C21", 2, 4))
            Dim p = QV.Core.Db.GetDataTable("SELECT IdPalet, IdPareja, CajasRecibeDePareja, NumCajasPrevistas FROM P_PaletsAut ORDER BY IdPalet").Rows.Cast(Of DataRow)().ToArray()
            Assert.Equal({CInt(p(1)(0)), 12, 20}, {CInt(p(0)(1)), CInt(p(0)(2)), CInt(p(0)(3))})
            Assert.Equal({CInt(p(0)(0)), -12}, {CInt(p(1)(1)), CInt(p(1)(2))})
            ' The first is complete once its boxes and those of its pair are read; a box read twice is refused.
            Dim id = CInt(p(0)(0)), aviso = "", errores = ""
            Assert.True(pa.IncrementarPalet(id, "", "C1", "C2", "", "L21001", aviso, errores))
            Assert.False(pa.IncrementarPalet(id, "", "C1", "", "", "L21001", aviso, errores))
            Assert.Contains("C1", errores)
            QV.Core.Db.Execute("UPDATE P_PaletsAut SET NumCajasLeidas=31 WHERE IdPalet=" & id)
            Assert.True(pa.IncrementarPalet(id, "", "C3", "", "", "L21001", aviso, errores))
            Assert.Equal("Finalizado", pa.ValorCampo_s(id, "Estado"))
            Assert.Contains("completo: 32", aviso)
        Finally
            QV.Core.Db.Execute("UPDATE P_OrdenProdPt SET LineaProduccion='C22', CodArticulo='1002', Cajas=60, CajasProd=0, Unidades=600, UnidadesProd=0 WHERE OrdenProd='OPC-0000001' AND Linea=2")
            QV.Core.Db.Execute("UPDATE P_OrdenProdPt SET Cajas=60, Unidades=480 WHERE OrdenProd='OPC-0000001' AND Linea=1")
            End Try
    End Sub

End Class

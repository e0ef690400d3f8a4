Imports AppPLCsToSTR

''' <summary>
''' The conveyor's decision points (XF_PuntosDecision, as QuataVan.exe PuntosDecision opens it) on the PLC stand-in:
''' a box of the seeded tower bound for the automatic warehouse at a point, then at the warehouse's exit.
''' </summary>
<Collection("Línea de encajado")>
Public Class PuntosDecisionTests
    Implements IDisposable

    Private ReadOnly _l As LineaEncajado

    Public Sub New(l As LineaEncajado)
        _l = l
        LineaEncajado.Empezar()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        LineaEncajado.Terminar()
    End Sub

    ''' <summary>The PLC reads the box at the point and waits for the destination: its point, destination and box.</summary>
    Private Function Destino(caja As String, punto As Integer) As String
        _l.EscribirInt(LineaEncajado.DB_PUNTOS, __PuntosDecision.DESTINO_DADO, 0)
        _l.EscribirTexto(LineaEncajado.DB_PUNTOS, __PuntosDecision.CAJA, 20, caja)
        _l.EscribirInt(LineaEncajado.DB_PUNTOS, __PuntosDecision.PUNTO, punto)
        _l.EscribirInt(LineaEncajado.DB_PUNTOS, __PuntosDecision.CAJA_NUEVA, 1)
        LineaEncajado.Esperar(Function() _l.LeerInt(LineaEncajado.DB_PUNTOS, __PuntosDecision.DESTINO_DADO) = 1)
        Return _l.LeerInt(LineaEncajado.DB_PUNTOS, __PuntosDecision.DESTINO_PUNTO) & " " & _l.LeerInt(LineaEncajado.DB_PUNTOS, __PuntosDecision.DESTINO_PLC) & " " &
               _l.LeerTexto(LineaEncajado.DB_PUNTOS, __PuntosDecision.DESTINO_CAJA, 20)
    End Function

    <Fact>
    Public Sub CajaEnUnPuntoVaASuDestinoYEnLaSalidaSaleDelAlmacen()
        LineaEncajado.Lanzar(Sub() ModSubs.Main({"PuntosDecision"}))
        LineaEncajado.Esperar(Function() LineaEncajado.Ventana(Of XF_PuntosDecision)() IsNot Nothing AndAlso LineaEncajado.Ventana(Of XF_PuntosDecision)().Enabled)
        Dim f = Run(Function() LineaEncajado.Ventana(Of XF_PuntosDecision)())
        ' Point 1 sends what goes to the warehouse (MECALUX) to the PLC's destination 3; the tower is now at point 1.
        Assert.Equal("1 3 CJ000102", Destino("CJ000102", 1))
        Assert.Equal("1", QV.Core.Db.GetQueryValue_s("SELECT UltimoPuntoDecision FROM P_InventarioCajas WHERE IdCaja='CJ000101'"))
        Assert.Equal("Todo OK!", Run(Function() Obtener(Of Control)(f, "LInfo").Text))
        ' Point 4, the exit: destination 1, and the warehouse has the tower's exit.
        Assert.Equal("4 1 CJ000101", Destino("CJ000101", 4))
        Assert.Equal(1, QV.Core.Db.GetQueryValue_int("SELECT COUNT(*) FROM SGA" & BaseDatos & ".dbo.SalidasContenedores WHERE Contenedor='T0001'"))
    End Sub

End Class

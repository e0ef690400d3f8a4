' The PLCs of the lines as the production windows see them: the robot palletiser, the wrapping line and the conveyor
' decision points. Their reading and writing of the PLCs' data blocks is still to come (issues of the boxing and
' wrapping lines): here are the members and events the windows use.

''' <summary>The robot palletiser of a line and its camera.</summary>
Public Class __Paletizador

    Public Enum Estados
        [Error]
        sinconexionPlc
        Inicializado
        Preparado
        PaleProd_CambioPaleVacio
        PaleProd_ColocandoPaleVacio
        Parado
        Apagado
        Fallo
        Finalizada
    End Enum

    Public Event CambioEstado(estado As Estados)
    Public Event CajasColocadas(palet As String, cajas As Integer)
    Public Event PaletIniciado(palet As String)
    Public Event PaletFinalizado(palet As String, cajas As Integer)
    Public Event FormularioCargado()
    Public Event CajaEntrandoRobot(inputQr As String, nolectura As Boolean)

    Public ReadOnly Property PaletActual As String
        Get
            Throw New NotImplementedException()
        End Get
    End Property

    Public ReadOnly Property CajasPaletActual As Integer
        Get
            Throw New NotImplementedException()
        End Get
    End Property

    Public ReadOnly Property EstadoRobot As Estados
        Get
            Throw New NotImplementedException()
        End Get
    End Property

    Public Function IniciarPLCNET(Linea As Integer) As Boolean
        Throw New NotImplementedException()
    End Function
    Public Function FinalizarPlcNet() As Boolean
        Throw New NotImplementedException()
    End Function
    Public Function EncolarPalet(SSCC As String, Cajas As Integer, NumCajaRobot As Integer, CodArticulo As String, Lote As String, n As Integer) As Boolean
        Throw New NotImplementedException()
    End Function
    Public Function CancelarPalet(Palet As String) As Boolean
        Throw New NotImplementedException()
    End Function
    Public Function FinalizarPalet(Palet As String) As Boolean
        Throw New NotImplementedException()
    End Function

End Class

''' <summary>The wrapping line: pallets reaching the weighing and labelling positions.</summary>
Public Class __Enfardado

    Public Event PaleEnPosicionEtiquetado1(numeroPale As String)
    Public Event PaleEnPosicionEtiquetado2(numeroPale As String)
    Public Event PaleEnPosicionPesaje(numeroPale As String)
    Public Event FormularioCargado()

    Public ReadOnly Property FormPrincipal As Form
        Get
            Throw New NotImplementedException()
        End Get
    End Property

    Public Function IniciarPLCNET() As Boolean
        Throw New NotImplementedException()
    End Function
    Public Function FinalizarPlcNet() As Boolean
        Throw New NotImplementedException()
    End Function
    Public Function PalePesado(Pale As String, Peso As Decimal) As Boolean
        Throw New NotImplementedException()
    End Function
    Public Function PaleEtiquetado1(Pale As String) As Boolean
        Throw New NotImplementedException()
    End Function
    Public Function PaleEtiquetado2(Pale As String) As Boolean
        Throw New NotImplementedException()
    End Function
    Public Function NuevoPaletEnEntrada(Codigo As String) As Boolean
        Throw New NotImplementedException()
    End Function

End Class

''' <summary>The conveyor's decision points: a box at a point, and the destination the program answers.</summary>
Public Class __PuntosDecision

    Public Event FormularioCargado()
    Public Event NuevaCajaEnPuntoDecision(iCodigo As String, iPuntoDecision As Integer)

    Public Function IniciarPLCNET() As Boolean
        Throw New NotImplementedException()
    End Function
    Public Function FinalizarPlcNet() As Boolean
        Throw New NotImplementedException()
    End Function
    Public Function DestinoPuntoDecision(IdCaja As String, Punto As Integer, Destino As Integer) As Boolean
        Throw New NotImplementedException()
    End Function

End Class

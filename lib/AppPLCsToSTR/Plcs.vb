' The PLCs of the lines as the production windows see them: the wrapping line and the conveyor decision points (the
' robot palletiser is in Paletizador.vb). Their reading and writing of the PLCs' data blocks is still to come (issue
' of the wrapping line): here are the members and events the windows use.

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

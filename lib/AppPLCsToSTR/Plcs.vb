Imports EcmPlcBase

' The PLCs of the lines as the production windows see them: the wrapping line and the conveyor decision points (the
' robot palletiser is in Paletizador.vb), each on the data block of its S7 PLC (see EcmPlcBase.__EcmPlc).

''' <summary>
''' A PLC of a line read every 300 ms on its data block (the setting Ajuste of the program's setup file): FormularioCargado
''' after the first reading, then Leido with the bytes read. Events are raised on the thread that started the PLC.
''' </summary>
Public MustInherit Class __PlcLinea

    Public Event FormularioCargado()

    Protected _plc As __EcmPlc
    Private WithEvents _reloj As New Timer With {.Interval = 300}
    Private _cargado, _ocupado As Boolean
    ''' <summary>The setting that names the PLC's address and block.</summary>
    Protected _ajuste As String
    Private ReadOnly _largo As Integer

    ''' <summary>Largo: the bytes read from the start of the block.</summary>
    Protected Sub New(Ajuste As String, Largo As Integer)
        _ajuste = Ajuste
        _largo = Largo
    End Sub

    ''' <summary>Connects to the PLC; an error that says why when it can't. FormularioCargado follows.</summary>
    Public Overridable Function IniciarPLCNET() As Boolean
        _plc = __EcmPlc.DeAjuste(_ajuste)
        _plc.Conectar()
        _reloj.Start()
        Return True
    End Function

    Public Overridable Function FinalizarPlcNet() As Boolean
        _reloj.Stop()
        If _plc IsNot Nothing Then _plc.Desconectar()
        Return True
    End Function

    Private Sub _reloj_Tick(sender As Object, e As EventArgs) Handles _reloj.Tick
        If _ocupado Then Return
        _ocupado = True
        Try
            Dim b = Leer()
            If Not _cargado Then
                _cargado = True
                RaiseEvent FormularioCargado()
            End If
            Leido(b)
        Catch ex As Exception
            VALRITO.Log.Logger.Error(ex)
        Finally
            _ocupado = False
        End Try
    End Sub

    ''' <summary>The block's first Largo bytes; an error when the PLC doesn't answer.</summary>
    Protected Overridable Function Leer() As Byte()
        Return _plc.Leer(0, _largo)
    End Function

    Protected MustOverride Sub Leido(b As Byte())

    ''' <summary>Whether the flag at Desde is set; it is put back to 0.</summary>
    Protected Function Tomar(b As Byte(), Desde As Integer) As Boolean
        If __EcmPlc.Int(b, Desde) = 0 Then Return False
        _plc.EscribirInt(Desde, 0)
        Return True
    End Function

End Class

''' <summary>
''' The wrapping line: pallets entering it, weighed and labelled on the data block of its S7 PLC (the setting
''' "PlcEnfardado", e.g. "PlcEnfardado: 127.0.0.1:102,0,2,103"). Layout of the block:
''' <code>
'''   PLC -> program (a flag is 1 when a pallet has reached the position; the program puts it back to 0 when it takes it)
'''     0  INT        palé en pesaje
'''     2  CHAR[20]   palé en pesaje (its code)
'''    22  INT        palé en etiquetado 1
'''    24  CHAR[20]   palé en etiquetado 1
'''    44  INT        palé en etiquetado 2
'''    46  CHAR[20]   palé en etiquetado 2
'''   program -> PLC (an order is 1; the PLC puts it back to 0 when it takes it)
'''    66  INT        palé pesado
'''    68  CHAR[20]   palé pesado
'''    88  REAL       peso (kg)
'''    92  INT        palé etiquetado 1
'''    94  CHAR[20]   palé etiquetado 1
'''   114  INT        palé etiquetado 2
'''   116  CHAR[20]   palé etiquetado 2
'''   136  INT        nuevo palé en entrada
'''   138  CHAR[20]   palé en entrada (its code ends with the wrapping recipe)
''' </code>
''' </summary>
Public Class __Enfardado
    Inherits __PlcLinea

    Public Const PESAJE = 0, ETIQUETADO1 = 22, ETIQUETADO2 = 44, PESADO = 66, PESO_KG = 88, ETIQUETADO1_OK = 92, ETIQUETADO2_OK = 114, ENTRADA = 136

    Public Event PaleEnPosicionEtiquetado1(numeroPale As String)
    Public Event PaleEnPosicionEtiquetado2(numeroPale As String)
    Public Event PaleEnPosicionPesaje(numeroPale As String)

    Private ReadOnly _estado As New Label With {.Dock = DockStyle.Fill}

    Public Sub New()
        MyBase.New("PlcEnfardado", ENTRADA + 22)
    End Sub

    ''' <summary>The PLC's own window: where the pallets of the line are (shown while connected).</summary>
    Public ReadOnly Property FormPrincipal As New Form With {.Text = "PLC enfardado", .Height = 120, .StartPosition = FormStartPosition.Manual, .ShowInTaskbar = False}

    Public Overrides Function IniciarPLCNET() As Boolean
        MyBase.IniciarPLCNET()
        FormPrincipal.Text = "PLC enfardado " & _plc.Host & ":" & _plc.Puerto & " DB" & _plc.DB
        FormPrincipal.Controls.Add(_estado)
        FormPrincipal.Show()
        Return True
    End Function

    Public Overrides Function FinalizarPlcNet() As Boolean
        FormPrincipal.Hide()
        Return MyBase.FinalizarPlcNet()
    End Function

    Protected Overrides Sub Leido(b As Byte())
        _estado.Text = "Entrada: " & __EcmPlc.Texto(b, ENTRADA + 2, 20) & "   Pesaje: " & __EcmPlc.Texto(b, PESAJE + 2, 20) &
                       "   Etiquetado 1: " & __EcmPlc.Texto(b, ETIQUETADO1 + 2, 20) & "   Etiquetado 2: " & __EcmPlc.Texto(b, ETIQUETADO2 + 2, 20)
        If Tomar(b, PESAJE) Then RaiseEvent PaleEnPosicionPesaje(__EcmPlc.Texto(b, PESAJE + 2, 20))
        If Tomar(b, ETIQUETADO1) Then RaiseEvent PaleEnPosicionEtiquetado1(__EcmPlc.Texto(b, ETIQUETADO1 + 2, 20))
        If Tomar(b, ETIQUETADO2) Then RaiseEvent PaleEnPosicionEtiquetado2(__EcmPlc.Texto(b, ETIQUETADO2 + 2, 20))
    End Sub

    ''' <summary>Gives the PLC the order at Desde for the pallet.</summary>
    Private Function Ordenar(Desde As Integer, Pale As String) As Boolean
        _plc.EscribirTexto(Desde + 2, 20, Pale)
        _plc.EscribirInt(Desde, 1)
        Return True
    End Function

    ''' <summary>The pallet at the scale has been weighed: its weight.</summary>
    Public Function PalePesado(Pale As String, Peso As Decimal) As Boolean
        _plc.EscribirReal(PESO_KG, CSng(Peso))
        Return Ordenar(PESADO, Pale)
    End Function

    Public Function PaleEtiquetado1(Pale As String) As Boolean
        Return Ordenar(ETIQUETADO1_OK, Pale)
    End Function

    Public Function PaleEtiquetado2(Pale As String) As Boolean
        Return Ordenar(ETIQUETADO2_OK, Pale)
    End Function

    ''' <summary>A pallet to wrap enters the line (the last three digits of its code: the wrapping recipe).</summary>
    Public Function NuevoPaletEnEntrada(Codigo As String) As Boolean
        Return Ordenar(ENTRADA, Codigo)
    End Function

End Class

''' <summary>
''' The conveyor's decision points: a box at a point, and the destination the program answers, on the data block of
''' their S7 PLC (the setting "PlcPuntosDecision", e.g. "PlcPuntosDecision: 127.0.0.1:102,0,2,104"). Layout of the block:
''' <code>
'''   PLC -> program
'''     0  INT        caja nueva: 1 when a box has reached a decision point (the program puts 0 back when it takes it)
'''     2  INT        punto de decisión
'''     4  CHAR[20]   código de la caja
'''   program -> PLC
'''    24  INT        destino dado: 1 (the PLC puts 0 back when it takes it)
'''    26  INT        punto de decisión
'''    28  INT        destino
'''    30  CHAR[20]   código de la caja
''' </code>
''' </summary>
Public Class __PuntosDecision
    Inherits __PlcLinea

    Public Const CAJA_NUEVA = 0, PUNTO = 2, CAJA = 4, DESTINO_DADO = 24, DESTINO_PUNTO = 26, DESTINO_PLC = 28, DESTINO_CAJA = 30

    Public Event NuevaCajaEnPuntoDecision(iCodigo As String, iPuntoDecision As Integer)

    Public Sub New()
        MyBase.New("PlcPuntosDecision", CAJA + 20)
    End Sub

    Protected Overrides Sub Leido(b As Byte())
        If Tomar(b, CAJA_NUEVA) Then RaiseEvent NuevaCajaEnPuntoDecision(__EcmPlc.Texto(b, CAJA, 20), __EcmPlc.Int(b, PUNTO))
    End Sub

    ''' <summary>Answers the PLC where the box at the point goes.</summary>
    Public Function DestinoPuntoDecision(IdCaja As String, Punto As Integer, Destino As Integer) As Boolean
        _plc.EscribirInt(DESTINO_PUNTO, Punto)
        _plc.EscribirInt(DESTINO_PLC, Destino)
        _plc.EscribirTexto(DESTINO_CAJA, 20, IdCaja)
        _plc.EscribirInt(DESTINO_DADO, 1)
        Return True
    End Function

End Class

Imports EcmPlcBase

''' <summary>
''' The robot palletiser of a line and its camera, on the data block of its S7 PLC (the setting "PlcPaletizador" + the
''' robot's number, e.g. "PlcPaletizador1: 127.0.0.1:102,0,2,101"; see EcmPlcBase.__EcmPlc). Layout of the block:
''' <code>
'''   PLC -> program
'''     0  INT        estado del robot (the values of Estados: 0 Error ... 9 Finalizada)
'''     2  CHAR[20]   palet actual (the pallet being made)
'''    22  INT        cajas del palet actual
'''    24  INT        palet iniciado: 1 when the current pallet has been started
'''    26  INT        cajas colocadas: 1 when boxes have been placed on the current pallet
'''    28  INT        palet finalizado: 1 when a pallet has been finished
'''    30  CHAR[20]   palet finalizado
'''    50  INT        cajas del palet finalizado
'''    52  INT        caja entrando: 1 when a box has entered the robot past the camera
'''    54  INT        no lectura: 1 when the camera couldn't read that box
'''    56  CHAR[100]  QR leído (GS1 code of the box's label)
'''   program -> PLC
'''   160  INT        orden: 1 encolar palet, 2 cancelar palet, 3 finalizar palet
'''   162  CHAR[20]   palet (SSCC / code of the pallet)
'''   182  INT        cajas
'''   184  INT        nº de caja del robot (box type)
'''   186  CHAR[20]   artículo
'''   206  CHAR[20]   lote
'''   226  INT        n
''' </code>
''' The flags at 24..52 are put back to 0 by the program when it takes them; the PLC puts the order back to 0 when it
''' takes it (a new order writes over one not yet taken). Events are raised on the thread that started the PLC.
''' </summary>
Public Class __Paletizador
    Inherits __PlcLinea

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

    Public Const ESTADO = 0, PALET = 2, CAJAS = 22, INICIADO = 24, COLOCADAS = 26, FINALIZADO = 28, PALET_FIN = 30, CAJAS_FIN = 50,
                 CAJA_ENTRANDO = 52, NO_LECTURA = 54, QR = 56, ORDEN = 160, ORDEN_PALET = 162, ORDEN_CAJAS = 182, ORDEN_CAJA_ROBOT = 184,
                 ORDEN_ARTICULO = 186, ORDEN_LOTE = 206, ORDEN_N = 226

    Public Event CambioEstado(estado As Estados)
    Public Event CajasColocadas(palet As String, cajas As Integer)
    Public Event PaletIniciado(palet As String)
    Public Event PaletFinalizado(palet As String, cajas As Integer)
    Public Event CajaEntrandoRobot(inputQr As String, nolectura As Boolean)

    Private _estado As Estados = Estados.sinconexionPlc
    Private _estadoAvisado As Estados = Estados.sinconexionPlc
    Private _palet As String = ""
    Private _cajas As Integer

    Public Sub New()
        MyBase.New("", QR + 100)
    End Sub

    ''' <summary>The pallet the robot is making ("" when none); the last one read when the PLC doesn't answer.</summary>
    Public ReadOnly Property PaletActual As String
        Get
            Leer()
            Return _palet
        End Get
    End Property

    Public ReadOnly Property CajasPaletActual As Integer
        Get
            Leer()
            Return _cajas
        End Get
    End Property

    ''' <summary>The robot's state (sinconexionPlc when its PLC doesn't answer).</summary>
    Public ReadOnly Property EstadoRobot As Estados
        Get
            Leer()
            Return _estado
        End Get
    End Property

    ''' <summary>The block read from the start to the end of the QR; Nothing (state sinconexionPlc) when the PLC doesn't answer.</summary>
    Protected Overrides Function Leer() As Byte()
        If _plc Is Nothing Then Return Nothing
        Try
            Dim b = MyBase.Leer()
            _estado = CType(__EcmPlc.Int(b, ESTADO), Estados)
            _palet = __EcmPlc.Texto(b, PALET, 20)
            _cajas = __EcmPlc.Int(b, CAJAS)
            Return b
        Catch ex As Exception
            _estado = Estados.sinconexionPlc
            Return Nothing
        End Try
    End Function

    ''' <summary>Connects to the PLC of the robot Linea; an error that says why when it can't. FormularioCargado follows.</summary>
    Public Overloads Function IniciarPLCNET(Linea As Integer) As Boolean
        _ajuste = "PlcPaletizador" & Linea
        Return IniciarPLCNET()
    End Function

    Protected Overrides Sub Leido(b As Byte())
        If _estado <> _estadoAvisado Then
            _estadoAvisado = _estado
            RaiseEvent CambioEstado(_estado)
        End If
        If b Is Nothing Then Return
        If Tomar(b, INICIADO) Then RaiseEvent PaletIniciado(_palet)
        If Tomar(b, CAJA_ENTRANDO) Then RaiseEvent CajaEntrandoRobot(__EcmPlc.Texto(b, QR, 100), __EcmPlc.Int(b, NO_LECTURA) <> 0)
        If Tomar(b, COLOCADAS) Then RaiseEvent CajasColocadas(_palet, _cajas)
        If Tomar(b, FINALIZADO) Then RaiseEvent PaletFinalizado(__EcmPlc.Texto(b, PALET_FIN, 20), __EcmPlc.Int(b, CAJAS_FIN))
    End Sub

    Private Function Ordenar(Orden_ As Integer, Palet_ As String) As Boolean
        _plc.EscribirTexto(ORDEN_PALET, 20, Palet_)
        _plc.EscribirInt(ORDEN, Orden_)
        Return True
    End Function

    ''' <summary>Queues a pallet to the robot: its code, boxes, the robot's box number, article and lot.</summary>
    Public Function EncolarPalet(SSCC As String, Cajas As Integer, NumCajaRobot As Integer, CodArticulo As String, Lote As String, n As Integer) As Boolean
        _plc.EscribirInt(ORDEN_CAJAS, Cajas)
        _plc.EscribirInt(ORDEN_CAJA_ROBOT, NumCajaRobot)
        _plc.EscribirTexto(ORDEN_ARTICULO, 20, CodArticulo)
        _plc.EscribirTexto(ORDEN_LOTE, 20, Lote)
        _plc.EscribirInt(ORDEN_N, n)
        Return Ordenar(1, SSCC)
    End Function

    Public Function CancelarPalet(Palet As String) As Boolean
        Return Ordenar(2, Palet)
    End Function

    Public Function FinalizarPalet(Palet As String) As Boolean
        Return Ordenar(3, Palet)
    End Function

End Class

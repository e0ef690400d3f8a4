''' <summary>
''' One connection to an S7 PLC through libnodave over ISO-on-TCP, with reads and writes of data blocks.
''' The reads that return a value throw when they fail; the other calls return False. Mensaje tells
''' the outcome of the last call.
''' </summary>
Public Class Libnodave_WinAC

    ' LeerBytesDB reads into BufferLectura and EscribirBytesDB writes from BufferEscritura, both from index 0.
    Public BufferLectura(65535) As Byte
    Public BufferEscritura(65535) As Byte

    ''' <summary>
    ''' The socket handle from openSocket is stored in both rfd and wfd; Desconectar and a failed
    ''' Conectar close it through rfd.
    ''' </summary>
    Private _fds As libnodave.daveOSserialType
    Private _di As libnodave.daveInterface
    Private _dc As libnodave.daveConnection
    Private _Conectado As Boolean
    Private _Mensaje As String = ""

    ''' <summary>
    ''' Code page 28591 maps each byte 0-255 to one character and back, so LeerString and
    ''' EscribirString keep one character per byte.
    ''' </summary>
    Private Shared ReadOnly Latin1 As System.Text.Encoding = System.Text.Encoding.GetEncoding(28591)

    Public ReadOnly Property Conectado As Boolean
        Get
            Return _Conectado
        End Get
    End Property

    Public ReadOnly Property Mensaje As String
        Get
            Return _Mensaje
        End Get
    End Property

    ''' <summary>Opens the connection; called again while connected, it keeps the open one.</summary>
    Public Function Conectar(Conexion As __Conexion) As Boolean
        ' The endpoint passed in is not compared with the open one, so a different Conexion is
        ' ignored while connected.
        If _Conectado Then Return True

        _fds.rfd = libnodave.openSocket(Conexion.Puerto, Conexion.IP)
        _fds.wfd = _fds.rfd
        ' A handle of zero or below means no socket was opened, so no interface or connection
        ' object is built.
        If _fds.rfd <= 0 Then
            _Mensaje = "No se puede abrir la conexión con " & Conexion.IP & ":" & Conexion.Puerto.ToString
            Return False
        End If

        _di = New libnodave.daveInterface(_fds, Conexion.Nombre, 0, libnodave.daveProtoISOTCP, libnodave.daveSpeed187k)
        ' initAdapter and connectPLC each return 0 on success. connectPLC runs only after
        ' initAdapter succeeds, and the first nonzero code is the one described in the message.
        Dim res As Integer = _di.initAdapter()
        If res = 0 Then
            _dc = New libnodave.daveConnection(_di, 0, Conexion.Rack, Conexion.Slot)
            res = _dc.connectPLC()
        End If
        If res <> 0 Then
            ' On failure the socket is closed and _Conectado stays False, so the next Conectar
            ' opens a new socket.
            libnodave.closeSocket(_fds.rfd)
            _Mensaje = "Error al conectar con el PLC: " & libnodave.daveStrerror(res)
            Return False
        End If

        _Conectado = True
        _Mensaje = "Conectado a " & Conexion.IP & ":" & Conexion.Puerto.ToString & " (PDU " & _dc.maxPDUlength.ToString & ")"
        Return True
    End Function

    Public Function Desconectar() As Boolean
        ' When not connected, only the message changes; the result is True either way.
        If _Conectado Then
            _dc.disconnectPLC()
            libnodave.closeSocket(_fds.rfd)
            _Conectado = False
        End If
        _Mensaje = "Desconectado"
        Return True
    End Function

    ''' <summary>
    ''' Turns a libnodave return code into True or False and the message, for example "Leer DB10.4:
    ''' correcto" for code 0.
    ''' </summary>
    Private Function Resultado(res As Integer, Operacion As String) As Boolean
        If res = 0 Then
            _Mensaje = Operacion & ": correcto"
            Return True
        End If
        _Mensaje = Operacion & ": " & libnodave.daveStrerror(res)
        Return False
    End Function

    Private Function Leer(DB As Integer, Posicion As Integer, NumBytes As Integer, Buffer As Byte()) As Boolean
        If Not _Conectado Then
            _Mensaje = "No hay conexión con el PLC"
            Return False
        End If
        Return Resultado(_dc.readManyBytes(libnodave.daveDB, DB, Posicion, NumBytes, Buffer), "Leer DB" & DB.ToString & "." & Posicion.ToString)
    End Function

    Private Function Escribir(DB As Integer, Posicion As Integer, NumBytes As Integer, Buffer As Byte()) As Boolean
        If Not _Conectado Then
            _Mensaje = "No hay conexión con el PLC"
            Return False
        End If
        Return Resultado(_dc.writeManyBytes(libnodave.daveDB, DB, Posicion, NumBytes, Buffer), "Escribir DB" & DB.ToString & "." & Posicion.ToString)
    End Function

    Private Function LeerValor(DB As Integer, Posicion As Integer, NumBytes As Integer) As Byte()
        ' Math.Max keeps the array at least one byte long, so NumBytes 0 still allocates b(0).
        Dim b(Math.Max(NumBytes, 1) - 1) As Byte
        ' The message thrown is either the no-connection text from Leer or the libnodave error
        ' text set by Resultado.
        If Not Leer(DB, Posicion, NumBytes, b) Then Throw New Exception(_Mensaje)
        Return b
    End Function

    Public Function LeerBytesDB(DB As Integer, Posicion As Integer, NumBytes As Integer) As Boolean
        Return Leer(DB, Posicion, NumBytes, BufferLectura)
    End Function

    Public Function LeerByte(DB As Integer, Posicion As Integer) As Byte
        Return LeerValor(DB, Posicion, 1)(0)
    End Function

    ''' <summary>A 16-bit signed integer, high byte first.</summary>
    Public Function LeerInt(DB As Integer, Posicion As Integer) As Integer
        Dim b = LeerValor(DB, Posicion, 2)
        ' Bytes FF FE give 255*256+254 = 65534, which is above 32767, so the result is 65534-65536
        ' = -2.
        Dim v As Integer = b(0) * 256 + b(1)
        If v > 32767 Then v -= 65536
        Return v
    End Function

    ''' <summary>A 32-bit signed integer, high byte first.</summary>
    Public Function LeerDInt(DB As Integer, Posicion As Integer) As Integer
        Dim b = LeerValor(DB, Posicion, 4)
        ' Shifting a top byte of 128 or more into bit 31 makes the Integer negative, so FF FF FF
        ' FE reads directly as -2.
        Return (CInt(b(0)) << 24) Or (CInt(b(1)) << 16) Or (CInt(b(2)) << 8) Or b(3)
    End Function

    Public Function LeerString(DB As Integer, Posicion As Integer, NumBytes As Integer) As String
        ' Decoding only NumBytes bytes means NumBytes 0 returns an empty string, not the padding
        ' byte.
        Return Latin1.GetString(LeerValor(DB, Posicion, NumBytes), 0, NumBytes)
    End Function

    Public Function LeerBit(DB As Integer, Posicion As Integer, Bit As Integer) As Boolean
        ' Unlike Leer, a missing connection throws here instead of returning False.
        If Not _Conectado Then
            _Mensaje = "No hay conexión con el PLC"
            Throw New Exception(_Mensaje)
        End If
        Dim b(0) As Byte
        ' readBits takes a bit address, so byte 3 bit 2 becomes 3*8+2 = 26.
        If Not Resultado(_dc.readBits(libnodave.daveDB, DB, Posicion * 8 + Bit, 1, b), "Leer DB" & DB.ToString & "." & Posicion.ToString & "." & Bit.ToString) Then
            Throw New Exception(_Mensaje)
        End If
        Return b(0) <> 0
    End Function

    Public Function EscribirBytesDB(DB As Integer, Posicion As Integer, NumBytes As Integer) As Boolean
        Return Escribir(DB, Posicion, NumBytes, BufferEscritura)
    End Function

    Public Function EscribirByte(DB As Integer, Posicion As Integer, Valor As Byte) As Boolean
        Return Escribir(DB, Posicion, 1, New Byte() {Valor})
    End Function

    ''' <summary>A 16-bit integer, high byte first.</summary>
    Public Function EscribirInt(DB As Integer, Posicion As Integer, Valor As Integer) As Boolean
        ' Only the low 16 bits are written. For example, -2 gives (-2 >> 8) And FF = FF and -2 And
        ' FF = FE, which is FF FE and reads back through LeerInt as -2.
        Return Escribir(DB, Posicion, 2, New Byte() {CByte((Valor >> 8) And &HFF), CByte(Valor And &HFF)})
    End Function

    ''' <summary>A 32-bit integer, high byte first.</summary>
    Public Function EscribirDInt(DB As Integer, Posicion As Integer, Valor As Integer) As Boolean
        ' Writes the four bytes with the high byte first, the same order LeerDInt reads them in.
        Return Escribir(DB, Posicion, 4, New Byte() {CByte((Valor >> 24) And &HFF), CByte((Valor >> 16) And &HFF), CByte((Valor >> 8) And &HFF), CByte(Valor And &HFF)})
    End Function

    Public Function EscribirString(DB As Integer, Posicion As Integer, Valor As String) As Boolean
        Dim b = Latin1.GetBytes(Valor)
        ' The byte count comes from the encoded string, so the write covers exactly as many bytes
        ' as Valor has characters.
        Return Escribir(DB, Posicion, b.Length, b)
    End Function

End Class

' The PLCs of the lines, reached through libnodave (S7 communication over ISO-on-TCP): reading and writing the
' data blocks whose layout each class below writes down. A PLC's address is a setting of the program's setup file
' (StrTraza.yml beside QuataVan): "host:port,rack,slot,DB", e.g. "PlcCajasS7: 127.0.0.1:102,0,2,102".

''' <summary>One S7 PLC and the data block the program talks to; what the PLC libraries share, with the log they write to.</summary>
Public Class __EcmPlc

    Public Delegate Sub WriteStrLog(Texto As String)

    Private Shared ReadOnly Latin1 As Text.Encoding = Text.Encoding.GetEncoding(28591)
    Private ReadOnly _cerrojo As New Object()
    Private _fds As libnodave.daveOSserialType
    Private _dc As libnodave.daveConnection

    Public ReadOnly Property Host As String
    Public ReadOnly Property Puerto As Integer = 102
    Public ReadOnly Property Rack As Integer
    Public ReadOnly Property Slot As Integer = 2
    Public ReadOnly Property DB As Integer
    Public ReadOnly Property Conectado As Boolean

    ''' <summary>Direccion: "host[:port],rack,slot,DB" (the value of the setting).</summary>
    Public Sub New(Direccion As String)
        Dim p = If(Direccion, "").Split(","c).Select(Function(x) x.Trim()).ToArray()
        If p.Length <> 4 OrElse p(0) = "" Then Throw New ArgumentException("Dirección del PLC incorrecta: '" & Direccion & "' (host:puerto,rack,slot,DB)")
        Dim hp = p(0).Split(":"c)
        Host = hp(0)
        If hp.Length > 1 Then Puerto = CInt(hp(1))
        Rack = CInt(p(1))
        Slot = CInt(p(2))
        DB = CInt(p(3).ToUpperInvariant().Replace("DB", ""))
    End Sub

    ''' <summary>The value of a setting of the program's setup file ("" when it has none).</summary>
    Public Shared Function Ajuste(Clave As String) As String
        Return New VALRITO.Setup.__SetupApp(VALRITO.Log.Logger.AppCode).AppSetup.GetValue(Clave, "").Trim()
    End Function

    ''' <summary>The PLC of the setting Clave; an error that says which setting when it is missing.</summary>
    Public Shared Function DeAjuste(Clave As String) As __EcmPlc
        Dim d = Ajuste(Clave)
        If d = "" Then Throw New Exception("No se ha indicado la dirección del PLC: ajuste " & Clave & " (host:puerto,rack,slot,DB)")
        Return New __EcmPlc(d)
    End Function

    ''' <summary>Opens the connection; an error with libnodave's reason when the PLC doesn't answer.</summary>
    Public Sub Conectar()
        SyncLock _cerrojo
            If Conectado Then Return
            _fds.rfd = libnodave.openSocket(Puerto, Host)
            _fds.wfd = _fds.rfd
            If _fds.rfd <= 0 Then Throw New Exception("El PLC " & Host & ":" & Puerto & " no responde")
            Dim di As New libnodave.daveInterface(_fds, "PLC", 0, libnodave.daveProtoISOTCP, libnodave.daveSpeed187k)
            Dim res = di.initAdapter()
            If res = 0 Then
                _dc = New libnodave.daveConnection(di, 0, Rack, Slot)
                res = _dc.connectPLC()
            End If
            If res <> 0 Then
                libnodave.closeSocket(_fds.rfd)
                Throw New Exception("Error al conectar con el PLC " & Host & ":" & Puerto & ": " & libnodave.daveStrerror(res))
            End If
            _Conectado = True
        End SyncLock
    End Sub

    Public Sub Desconectar()
        SyncLock _cerrojo
            If Not Conectado Then Return
            _dc.disconnectPLC()
            libnodave.closeSocket(_fds.rfd)
            _Conectado = False
        End SyncLock
    End Sub

    ''' <summary>Bytes Desde..Desde+Cuantos-1 of the data block; the connection is dropped and an error raised when the read fails.</summary>
    Public Function Leer(Desde As Integer, Cuantos As Integer) As Byte()
        SyncLock _cerrojo
            If Not Conectado Then Conectar()
            Dim b(Cuantos - 1) As Byte
            Comprobar(_dc.readManyBytes(libnodave.daveDB, DB, Desde, Cuantos, b), "Leer DB" & DB & "." & Desde)
            Return b
        End SyncLock
    End Function

    Private Sub Escribir(Desde As Integer, b As Byte())
        SyncLock _cerrojo
            If Not Conectado Then Conectar()
            Comprobar(_dc.writeManyBytes(libnodave.daveDB, DB, Desde, b.Length, b), "Escribir DB" & DB & "." & Desde)
        End SyncLock
    End Sub

    Private Sub Comprobar(res As Integer, Operacion As String)
        If res = 0 Then Return
        Desconectar()
        Throw New Exception(Operacion & ": " & libnodave.daveStrerror(res))
    End Sub

    ''' <summary>An INT (16 bits, high byte first).</summary>
    Public Sub EscribirInt(Desde As Integer, Valor As Integer)
        Escribir(Desde, {CByte((Valor >> 8) And &HFF), CByte(Valor And &HFF)})
    End Sub

    ''' <summary>A CHAR[Largo] field: the text cut to its length, the rest NUL.</summary>
    Public Sub EscribirTexto(Desde As Integer, Largo As Integer, Valor As String)
        Dim b(Largo - 1) As Byte
        Dim t = Latin1.GetBytes(If(Valor, ""))
        Array.Copy(t, b, Math.Min(t.Length, Largo))
        Escribir(Desde, b)
    End Sub

    ''' <summary>A REAL (32-bit floating point, high byte first).</summary>
    Public Sub EscribirReal(Desde As Integer, Valor As Single)
        Dim b = BitConverter.GetBytes(Valor)
        If BitConverter.IsLittleEndian Then Array.Reverse(b)
        Escribir(Desde, b)
    End Sub

    ''' <summary>The INT at Desde of bytes read from the block at Base.</summary>
    Public Shared Function Int(b As Byte(), Desde As Integer) As Integer
        Dim v = b(Desde) * 256 + b(Desde + 1)
        Return If(v > 32767, v - 65536, v)
    End Function

    ''' <summary>The CHAR[Largo] field at Desde, without its padding (NUL or spaces).</summary>
    Public Shared Function Texto(b As Byte(), Desde As Integer, Largo As Integer) As String
        Return Latin1.GetString(b, Desde, Largo).TrimEnd(ChrW(0), " "c).Trim()
    End Function

End Class

''' <summary>
''' The box-ID reader of the towers of boxes going into the robot palletiser (the PID point): a tower read, its box
''' type and box codes, answered with registered or rejected. Its PLC is the setting "PlcCajas" + the kind of PLC
''' (e.g. PlcCajasS7). Layout of its data block:
''' <code>
'''   PLC -> program
'''     0  INT        lectura nueva: 1 when a tower has been read (the program puts 0 back when it takes it)
'''     2  INT        nº de caja del robot (the box type)
'''     4  CHAR[20]   id caja 1
'''    24  CHAR[20]   id caja 2
'''    44  CHAR[20]   id caja 3
'''    64  CHAR[100]  datamatrix (GS1 code of the boxes' label)
'''   program -> PLC
'''   170  INT        respuesta: 1 registrada, 2 rechazada (the PLC puts 0 back when it takes it)
'''   172  CHAR[20]   id caja answered
''' </code>
''' Events are raised on the thread that started the reader.
''' </summary>
Public Class __StrPidCajas

    Public Const LECTURA = 0, TIPO_CAJA = 2, CAJA1 = 4, CAJA2 = 24, CAJA3 = 44, DATAMATRIX = 64, RESPUESTA = 170, CAJA_RESPONDIDA = 172

    Public Event FormularioCargado(sender As Object, e As EventArgs)
    Public Event NuevaCajaEnPID(iTipoCaja As Integer, iCodigo1 As String, iCodigo2 As String, iCodigo3 As String, iDatamatrix As String)

    Private ReadOnly _plc As __EcmPlc
    Private ReadOnly _log As __EcmPlc.WriteStrLog
    Private WithEvents _reloj As New Timer With {.Interval = 300}
    Private _cargado As Boolean

    Private Sub New(Plc As __EcmPlc, Log As __EcmPlc.WriteStrLog)
        _plc = Plc
        _log = Log
    End Sub

    ''' <summary>
    ''' Starts the reader of the kind of PLC Tipo (its address: Parametros, else the setting "PlcCajas" + Tipo); Log gets
    ''' its lines. An error when the PLC doesn't answer. FormularioCargado follows once it is reading.
    ''' </summary>
    Public Shared Function Start(Tipo As String, Log As __EcmPlc.WriteStrLog, Mostrar As Boolean, Parametros As String) As __StrPidCajas
        Dim plc = If(Parametros = "", __EcmPlc.DeAjuste("PlcCajas" & Tipo), New __EcmPlc(Parametros))
        plc.Conectar()
        Dim r As New __StrPidCajas(plc, Log)
        Log?.Invoke("PID cajas " & Tipo & " conectado a " & plc.Host & ":" & plc.Puerto & " DB" & plc.DB)
        r._reloj.Start()
        Return r
    End Function

    Private Sub _reloj_Tick(sender As Object, e As EventArgs) Handles _reloj.Tick
        Try
            If Not _cargado Then
                _cargado = True
                RaiseEvent FormularioCargado(Me, EventArgs.Empty)
            End If
            Dim b = _plc.Leer(0, DATAMATRIX + 100)
            If __EcmPlc.Int(b, LECTURA) = 0 Then Return
            _plc.EscribirInt(LECTURA, 0)
            Avisar(b)
        Catch ex As Exception
            _log?.Invoke("PID cajas: " & ex.Message)
        End Try
    End Sub

    Private Sub Avisar(b As Byte())
        RaiseEvent NuevaCajaEnPID(__EcmPlc.Int(b, TIPO_CAJA), __EcmPlc.Texto(b, CAJA1, 20), __EcmPlc.Texto(b, CAJA2, 20), __EcmPlc.Texto(b, CAJA3, 20), __EcmPlc.Texto(b, DATAMATRIX, 100))
    End Sub

    ''' <summary>Stops reading and closes the connection.</summary>
    Public Sub close()
        _reloj.Stop()
        _plc.Desconectar()
    End Sub

    ''' <summary>Answers the PLC about the tower of box Id: registered, or rejected (Rechazada).</summary>
    Public Function CajaRegistradaOK(Id As String, Rechazada As Boolean, Texto As String, b As Boolean) As Boolean
        _plc.EscribirTexto(CAJA_RESPONDIDA, 20, Id)
        _plc.EscribirInt(RESPUESTA, If(Rechazada, 2, 1))
        _log?.Invoke("PID cajas: " & Id & If(Rechazada, " rechazada", " registrada"))
        Return True
    End Function

    ''' <summary>Reads the last tower again from the PLC; it comes back through NuevaCajaEnPID.</summary>
    Public Sub ReLeerCajaPID()
        Avisar(_plc.Leer(0, DATAMATRIX + 100))
    End Sub

End Class

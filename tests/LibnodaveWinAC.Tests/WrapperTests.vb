Imports Libnodave_WinAC
Imports PLC = Libnodave_WinAC.Libnodave_WinAC

''' <summary>Libnodave_WinAC against the PLC stand-in. Each test uses its own DB.</summary>
<Collection("Stand-ins")>
Public Class WrapperTests

    ''' <summary>
    ''' This is the collection's shared StandIns. Each test here writes to its own DB (1 to 6).
    ''' </summary>
    Private ReadOnly _s As StandIns

    Public Sub New(s As StandIns)
        _s = s
    End Sub

    ''' <summary>
    ''' Returns a connected wrapper. When connecting fails, the assertion shows p.Mensaje.
    ''' </summary>
    Private Function Conectado() As PLC
        Dim p As New PLC()
        Assert.True(p.Conectar(New __Conexion("Prueba", "127.0.0.1", _s.PuertoPlc, 0, 2)), p.Mensaje)
        Return p
    End Function

    <Fact>
    Public Sub ConectarYDesconectar()
        Dim p = Conectado()
        Assert.True(p.Conectado)
        ' Again while connected (as FControl.Iniciar does): harmless, the connection still works.
        Assert.True(p.Conectar(New __Conexion("Prueba", "127.0.0.1", _s.PuertoPlc, 0, 2)))
        Assert.True(p.EscribirByte(1, 0, 9))
        Assert.True(p.Desconectar())
        Assert.False(p.Conectado)
    End Sub

    <Fact>
    Public Sub Byte_()
        Dim p = Conectado()
        ' Byte 7 of DB 2 is written and then read back.
        Assert.True(p.EscribirByte(2, 7, 200))
        Assert.Equal(CByte(200), p.LeerByte(2, 7))
        p.Desconectar()
    End Sub

    <Fact>
    Public Sub RangoDeBytes()
        Dim p = Conectado()
        ' More than one PDU's worth, as FormPrincipal's default range 0..209 and beyond.
        For i As Integer = 0 To 499
            ' The values repeat every 251 bytes: byte 251 is 0 again and byte 499 is 248. A block
            ' copied to the wrong offset therefore reads back different.
            p.BufferEscritura(i) = CByte(i Mod 251)
        Next
        ' Bytes 0 to 499 of BufferEscritura go to DB 3 at 10 to 509, and the read fills
        ' BufferLectura from index 0.
        Assert.True(p.EscribirBytesDB(3, 10, 500), p.Mensaje)
        Assert.True(p.LeerBytesDB(3, 10, 500), p.Mensaje)
        For i As Integer = 0 To 499
            Assert.Equal(CByte(i Mod 251), p.BufferLectura(i))
        Next
        p.Desconectar()
    End Sub

    <Fact>
    Public Sub Entero()
        Dim p = Conectado()
        ' Packed high byte first, as FormPrincipal does: 1000 = 3 * 256 + 232.
        p.BufferEscritura(0) = 3
        p.BufferEscritura(1) = 232
        Assert.True(p.EscribirBytesDB(4, 0, 2))
        Assert.Equal(1000, p.LeerInt(4, 0))
        Assert.True(p.EscribirInt(4, 2, -2))
        Assert.Equal(-2, p.LeerInt(4, 2))
        ' -2 is &HFFFE, and its high byte is stored at the lower offset 2. That matches the
        ' high-byte-first order read back above.
        Assert.Equal(CByte(&HFF), p.LeerByte(4, 2))
        p.Desconectar()
    End Sub

    <Fact>
    Public Sub Cadena()
        Dim p = Conectado()
        Assert.True(p.EscribirString(5, 20, "HOLA"))
        Assert.Equal("HOLA", p.LeerString(5, 20, 4))
        p.Desconectar()
    End Sub

    <Fact>
    Public Sub Bit()
        Dim p = Conectado()
        ' &H4 sets only bit 2, so bit 2 reads True and bit 1 reads False.
        Assert.True(p.EscribirByte(6, 5, &H4))
        Assert.True(p.LeerBit(6, 5, 2))
        Assert.False(p.LeerBit(6, 5, 1))
        p.Desconectar()
    End Sub

    <Fact>
    Public Sub SinPlcEscuchando()
        Dim p As New PLC()
        ' No process listens on that port, so Conectar returns False and its reason is in Mensaje.
        Assert.False(p.Conectar(New __Conexion("Nadie", "127.0.0.1", StandIns.PuertoLibre(), 0, 2)))
        Assert.False(p.Conectado)
        Assert.Contains("No se puede abrir", p.Mensaje)
    End Sub

    <Fact>
    Public Sub LeerSinConectar()
        Dim p As New PLC()
        ' Without a connection, the bulk read and the byte write return False. LeerByte instead
        ' throws an exception whose message contains "No hay conexión".
        Assert.False(p.LeerBytesDB(1, 0, 2))
        Assert.False(p.EscribirByte(1, 0, 1))
        Dim ex = Assert.ThrowsAny(Of Exception)(Function() p.LeerByte(1, 0))
        Assert.Contains("No hay conexión", ex.Message)
    End Sub

End Class

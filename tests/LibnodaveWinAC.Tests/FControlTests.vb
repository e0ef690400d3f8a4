Imports Libnodave_WinAC
Imports PLC = Libnodave_WinAC.Libnodave_WinAC

''' <summary>FControl against the PLC and scale stand-ins; 0 ms makes Iniciar read once, on Load.</summary>
<Collection("Stand-ins")>
Public Class FControlTests

    ''' <summary>
    ''' The shared fixture gives the ports the PLC and the scale listen on.
    ''' </summary>
    Private ReadOnly _s As StandIns

    Public Sub New(s As StandIns)
        _s = s
    End Sub

    Private Function Conexion() As __Conexion
        ' Each call builds a new connection to the fixture's PLC port on the local machine.
        Return New __Conexion("Prueba", "127.0.0.1", _s.PuertoPlc, 0, 2)
    End Function

    <Fact>
    Public Sub LeeSusVariablesAlIniciar()
        ' The library itself seeds DB 21 with 1234 at offset 0 and "ABC" at offset 10 before the
        ' form reads them.
        Dim p As New PLC()
        Assert.True(p.Conectar(Conexion()))
        Assert.True(p.EscribirInt(21, 0, 1234))
        Assert.True(p.EscribirString(21, 10, "ABC"))
        p.Desconectar()

        Dim Vars = {New __Variable("Contador", "Contador", 21, 0, 2, __Variable.TiposDato.t_Int, True, True, True, ""),
                    New __Variable("Texto", "Texto", 21, 10, 3, __Variable.TiposDato.t_String, True, True, True, "")}
        Dim Leidas As New Dictionary(Of String, Object)
        Using f As New FControl(Conexion(), 0, Vars)
            ' The handler is attached before Show, so the read made during Load is seen.
            AddHandler f.Variable_Leida, Sub(v, valor) Leidas(v.Variable) = valor
            f.Show()
            Assert.Equal(1234, Leidas("Contador"))
            Assert.Equal("ABC", Leidas("Texto"))
            ' The lower-case name still finds "Contador".
            Assert.Equal(1234, f.LeerVariable("contador"))
            Assert.Empty(f.ListError.Items)
        End Using
    End Sub

    <Fact>
    Public Sub EscribirLanzaVariableEscrita()
        ' The Int, Byte and DInt take 2, 1 and 4 bytes at offsets 4, 8 and 10 of DB 22, so they do
        ' not overlap.
        Dim Vars = {New __Variable("Contador", "Contador", 22, 4, 2, __Variable.TiposDato.t_Int, True, True, True, ""),
                    New __Variable("Estado", "Estado", 22, 8, 1, __Variable.TiposDato.t_Byte, True, True, True, ""),
                    New __Variable("Total", "Total", 22, 10, 4, __Variable.TiposDato.t_DInt, True, True, True, "")}
        Dim Escritas As New Dictionary(Of String, Object)
        Using f As New FControl(Conexion(), 0, Vars)
            AddHandler f.Variable_Escrita, Sub(v, valor) Escritas(v.Variable) = valor
            f.Show()
            Assert.True(f.Escribir("Contador", 4321))
            Assert.True(f.Escribir("Estado", 9))
            Assert.True(f.Escribir("Total", -100000))
            Assert.Equal(4321, Escritas("Contador"))
            Assert.Equal(9, Escritas("Estado"))
            Assert.Equal(4321, f.LeerVariable("Contador"))
            ' A Byte variable reads back as Byte, so a boxed Integer 9 would not be equal.
            Assert.Equal(CByte(9), f.LeerVariable("Estado"))
            ' -100000 lies outside the Int range, so reading it back proves all four DInt bytes
            ' were written.
            Assert.Equal(-100000, f.LeerVariable("Total"))
        End Using
    End Sub

    <Fact>
    Public Sub PesoDeLaBascula()
        ' A Bizerba variable carries the scale's "host:port" in Nombre.
        Dim Vars = {New __Variable("127.0.0.1:" & _s.PuertoBascula, "Bascula", 0, 0, 0, __Variable.TiposDato.t_Bizerba, True, False, True, "")}
        Dim Leido As Object = Nothing
        Using f As New FControl(Conexion(), 0, Vars)
            AddHandler f.Variable_Leida, Sub(v, valor) Leido = valor
            f.Show()
            Assert.IsType(Of Double)(Leido)
            ' The scale's weight is compared to 3 decimal places.
            Assert.Equal(StandIns.Peso, CDbl(Leido), 3)
        End Using
    End Sub

    <Fact>
    Public Sub SinPlcEscuchando()
        Dim Vars = {New __Variable("Contador", "Contador", 23, 0, 2, __Variable.TiposDato.t_Int, True, True, True, "")}
        Dim Leida As Boolean
        ' PuertoLibre gives a port nobody listens on, so the connection fails. That failure means
        ' no read event, an entry in the error list, and a write that returns False.
        Using f As New FControl(New __Conexion("Nadie", "127.0.0.1", StandIns.PuertoLibre(), 0, 2), 0, Vars)
            AddHandler f.Variable_Leida, Sub(v, valor) Leida = True
            f.Show()
            Assert.False(Leida)
            Assert.NotEmpty(f.ListError.Items)
            Assert.False(f.Escribir("Contador", 1))
        End Using
    End Sub

End Class

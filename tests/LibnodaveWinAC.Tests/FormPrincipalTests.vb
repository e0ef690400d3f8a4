Imports Libnodave_WinAC

''' <summary>FormPrincipal's own handlers, clicked, against the PLC stand-in.</summary>
<Collection("Stand-ins")>
Public Class FormPrincipalTests

    Private ReadOnly _s As StandIns

    Public Sub New(s As StandIns)
        _s = s
    End Sub

    ''' <summary>The form shown, its address set to 127.0.0.1 and the given port, and Conectar clicked.</summary>
    Private Shared Function Conectada(Puerto As Integer) As FormPrincipal
        Dim f As New FormPrincipal()
        f.Show()
        f.IP1.Value = 127
        f.IP2.Value = 0
        f.IP3.Value = 0
        f.IP4.Value = 1
        f.Puerto.Value = Puerto
        ' The connection is made inside the click, so callers can check Mensajes, GBLE and the
        ' button text as soon as this returns. The same button disconnects once its text reads
        ' "Desconectar".
        f.Conectar.PerformClick()
        Return f
    End Function

    ''' <summary>
    ''' Tipo is the CoTipoDato index. As the tests use it, 1 is Byte, 2 Integer, 3 DInt, 4 string
    ''' and 5 bit. TDireccionHasta is emptied so the write and the read each touch one address
    ''' rather than a range.
    ''' </summary>
    Private Shared Function EscribirYLeer(f As FormPrincipal, Tipo As Integer, Direccion As String, Valor As String) As String
        f.CoTipoDato.SelectedIndex = Tipo
        f.TDireccion.Text = Direccion
        f.TDireccionHasta.Text = ""
        f.TCadena.Text = Valor
        f.BEscribir.PerformClick()
        ' Emptying the label first makes a read that shows nothing come back as "" rather than the
        ' text left from the earlier call.
        f.LDatoLeido.Text = ""
        f.BLeer.PerformClick()
        Return f.LDatoLeido.Text
    End Function

    <Fact>
    Public Sub ConectarYDesconectar()
        Using f = Conectada(_s.PuertoPlc)
            Assert.Equal("Conexión creada correctamente.", f.Mensajes.Items(f.Mensajes.Items.Count - 1))
            Assert.True(f.GBLE.Enabled)
            Assert.Equal("Desconectar", f.Conectar.Text)
            f.Conectar.PerformClick()
            Assert.Equal("Conexión cerrada correctamente.", f.Mensajes.Items(f.Mensajes.Items.Count - 1))
            Assert.False(f.GBLE.Enabled)
            ' Button1 empties the message list.
            f.Button1.PerformClick()
            Assert.Empty(f.Mensajes.Items)
        End Using
    End Sub

    <Fact>
    Public Sub ByteEnteroCadenaYBit()
        Using f = Conectada(_s.PuertoPlc)
            f.TDb.Text = "11"
            Assert.Equal("77", EscribirYLeer(f, 1, "3", "77"))
            Assert.Equal("1000", EscribirYLeer(f, 2, "10", "1000"))
            ' The Integer 1000 is shown byte by byte, high byte first: 1000 = 3 * 256 + 232.
            Assert.Equal("3", f.LByte0.Text)
            Assert.Equal("232", f.LByte1.Text)
            f.CoTipoDato.SelectedIndex = 4
            ' EscribirYLeer never sets TNbytes, so the string length (4 for "HOLA") must be set
            ' here before it is called.
            f.TNbytes.Text = "4"
            Assert.Equal("HOLA", EscribirYLeer(f, 4, "20", "HOLA"))
            ' Bit mode reads only: the byte 5 (bit 2 set) is written as a Byte, then its bits read.
            EscribirYLeer(f, 1, "30", "5")
            f.CoTipoDato.SelectedIndex = 5
            Assert.False(f.BEscribir.Enabled)
            f.TDireccion.Text = "30"
            ' In bit mode TNbytes holds the bit number. 5 is binary 101, so bit 2 reads 1 and bit
            ' 1 reads 0.
            f.TNbytes.Text = "2"
            f.BLeer.PerformClick()
            Assert.Equal("1", f.LByte0.Text)
            f.TNbytes.Text = "1"
            f.BLeer.PerformClick()
            Assert.Equal("0", f.LByte0.Text)
        End Using
    End Sub

    <Fact>
    Public Sub EnteroNegativoYDobleEnteroSeEscribenEnSusBytes()
        Using f = Conectada(_s.PuertoPlc)
            f.TDb.Text = "13"
            Assert.Equal("-2", EscribirYLeer(f, 2, "40", "-2"))
            ' A DInt's four bytes, the high one first, read back as two Integers.
            EscribirYLeer(f, 3, "50", "305419896")
            f.CoTipoDato.SelectedIndex = 2
            Dim leer = Function(direccion As String)
                           f.TDireccion.Text = direccion
                           f.BLeer.PerformClick()
                           Return f.LDatoLeido.Text
                       End Function
            ' 305419896 is &H12345678, so the Integer at 50 is &H1234 = 4660 and the one at 52 is
            ' &H5678 = 22136.
            Assert.Equal({"4660", "22136"}, {leer("50"), leer("52")})
        End Using
    End Sub

    <Fact>
    Public Sub RangoDeBytes()
        Using f = Conectada(_s.PuertoPlc)
            f.TDb.Text = "12"
            f.CoTipoDato.SelectedIndex = 1
            f.TDireccion.Text = "100"
            f.TDireccionHasta.Text = "104"
            f.TCadena.Text = "7"
            f.BEscribir.PerformClick()

            ' The range read lists one line per address in a modal SW.FListaMensajes: read and close it.
            Dim Lineas As New List(Of String)
            ' The modal window runs its own message loop inside BLeer's click, so this UI-thread
            ' timer still ticks. It copies the lines and closes the window, which lets
            ' PerformClick return. Stopping the timer keeps it from firing again.
            Dim t As New Timer With {.Interval = 200}
            AddHandler t.Tick, Sub()
                                   For Each w In Application.OpenForms.OfType(Of SW.FListaMensajes)().ToList()
                                       t.Stop()
                                       Lineas.AddRange(w.Controls.OfType(Of ListBox)().First().Items.Cast(Of String)())
                                       w.Close()
                                   Next
                               End Sub
            t.Start()
            f.BLeer.PerformClick()
            t.Dispose()

            ' The range 100 to 104 is inclusive, so it gives five lines, each with the byte 7
            ' written above.
            Assert.Equal(5, Lineas.Count)
            Assert.Equal("Dirección   100 - 7", Lineas(0))
            Assert.Equal("Dirección   104 - 7", Lineas(4))
        End Using
    End Sub

    <Fact>
    Public Sub SinPlcEscuchando()
        ' Nothing listens on a freshly freed port, so the connection fails. GBLE stays disabled
        ' and the button keeps its "Conectar" text.
        Using f = Conectada(StandIns.PuertoLibre())
            Assert.StartsWith("No se puede abrir", f.Mensajes.Items(f.Mensajes.Items.Count - 1).ToString)
            Assert.False(f.GBLE.Enabled)
            Assert.Equal("Conectar", f.Conectar.Text)
        End Using
    End Sub

End Class

' A Windows Forms front end that connects to a PLC through a Libnodave_WinAC object, reads and
' writes data-block values, and opens a monitoring window for a list of variables. The connect
' button toggles the link and locks or unlocks the connection inputs to match. The read and write
' handlers take the DB number, start address and byte count from text boxes. They branch on the
' data-type combo's index, whose order is set in the Load handler. Writes fill the wrapper's write
' buffer and then send it with a single EscribirBytesDB call. Option Compare Text makes string
' comparisons here, such as Nombre = "", case-insensitive.
Option Compare Text
Imports VALRITO
Public Class FormPrincipal

    ''' <summary>
    ''' Created on the first Conectar click and kept for the life of the form, so later clicks reuse
    ''' the same connection state.
    ''' </summary>
    Dim LND_WinAC As Libnodave_WinAC
    Dim DirIP As String

#Region "Conectar"

    Private ReadOnly Property DireccionIp() As String
        Get
            Return CStr(Me.IP1.Value) & "." & CStr(Me.IP2.Value) & "." & CStr(Me.IP3.Value) & "." & CStr(Me.IP4.Value)
        End Get
    End Property

    ''' <summary>
    ''' Acts as a toggle: Conectado decides whether this click closes the current link or opens a
    ''' new one with the values now on screen.
    ''' </summary>
    Private Sub Conectar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Conectar.Click

        If LND_WinAC Is Nothing Then LND_WinAC = New Libnodave_WinAC()

        If LND_WinAC.Conectado Then

            Mensajes.Items.Add("Desconectando...")
            ' Repaints so the status line appears before the possibly slow disconnect call runs.
            Me.Update()

            If LND_WinAC.Desconectar Then
                Me.IP1.Enabled = True
                Me.IP2.Enabled = True
                Me.IP3.Enabled = True
                Me.IP4.Enabled = True
                Me.Puerto.Enabled = True
                Me.NumRack.Enabled = True
                Me.NumSlot.Enabled = True
                Me.GBLE.Enabled = False

                Conectar.Text = "Conectar"
                Mensajes.Items.Add("Conexión cerrada correctamente.")
            Else
                Mensajes.Items.Add(LND_WinAC.Mensaje)
            End If
        Else

            DirIP = Me.DireccionIp

            Mensajes.Items.Add("Conectando...")
            Mensajes.Items.Add("IP " & DirIP & ", Puerto " & CStr(Puerto.Value) & ", Rack " & CStr(NumRack.Value) & ", Slot " & CStr(NumSlot.Value))
            Me.Update()

            ' Connection descriptor built from the station name, address, port, rack and slot
            ' entered on the form.
            Dim Conexion As New __Conexion(TNombre.Text, DirIP, CInt(Puerto.Value), CInt(NumRack.Value), CInt(NumSlot.Value))

            If LND_WinAC.Conectar(Conexion) Then

                ' Address, port, rack and slot are locked while connected, so the inputs keep
                ' showing the link that is actually open; disconnecting unlocks them again.
                Me.IP1.Enabled = False
                Me.IP2.Enabled = False
                Me.IP3.Enabled = False
                Me.IP4.Enabled = False
                Me.Puerto.Enabled = False
                Me.NumRack.Enabled = False
                Me.NumSlot.Enabled = False
                Me.GBLE.Enabled = True

                Conectar.Text = "Desconectar"
                Mensajes.Items.Add("Conexión creada correctamente.")
            Else
                Mensajes.Items.Add(LND_WinAC.Mensaje)
            End If

        End If

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Mensajes.Items.Clear()
    End Sub

#End Region

#Region "Leer y escribir"

    Private Sub Leer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BLeer.Click
        Try
            ' Text is converted to Integer implicitly; non-numeric text throws and ends in the
            ' message box below.
            Dim DB As Integer = TDb.Text
            Dim Posicion As Integer = TDireccion.Text
            Dim NumBytes As Integer = TNbytes.Text

            LByte0.Text = ""
            LByte1.Text = ""

            ' Index 5 is Bit; for it, the "Nº bytes" box has been relabelled "Nº bit", so NumBytes
            ' carries the bit number.
            If CoTipoDato.SelectedIndex = 5 Then
                If LND_WinAC.LeerBit(DB, Posicion, NumBytes) Then
                    LByte0.Text = "1"
                Else
                    LByte0.Text = "0"
                End If
            Else

                ' Reads NumBytes raw bytes into BufferLectura; the first two bytes are shown
                ' whatever the type chosen.
                LND_WinAC.LeerBytesDB(DB, Posicion, NumBytes)

                LByte0.Text = LND_WinAC.BufferLectura(0).ToString
                LByte1.Text = LND_WinAC.BufferLectura(1).ToString

                Select Case CoTipoDato.SelectedIndex
                    Case 0 ' Sin definir
                        LDatoLeido.Text = LByte0.Text
                    Case 1 ' Byte
                        ' An empty or hidden "to" address reads one byte; otherwise every address
                        ' from Posicion to that value is read separately and listed, e.g. 10 to 12
                        ' gives three lines.
                        If TDireccionHasta.Text = "" Or TDireccionHasta.Visible = False Then
                            LDatoLeido.Text = LND_WinAC.LeerByte(DB, Posicion).ToString
                        Else
                            Dim FLista As New SW.FListaMensajes()
                            For i As Integer = Posicion To CInt(TDireccionHasta.Text)
                                LDatoLeido.Text = LND_WinAC.LeerByte(DB, i).ToString
                                FLista.NuevaLinea("Dirección " & VALRITO.Types.Text.AlignRight(Format(i, ""), 5, " "c) & " - " & LDatoLeido.Text, False)
                            Next
                            FLista.ShowDialog()
                        End If
                    Case 2 ' Integer
                        LDatoLeido.Text = LND_WinAC.LeerInt(DB, Posicion).ToString
                    Case 3 ' Dint
                    Case 4 ' String
                        LDatoLeido.Text = LND_WinAC.LeerString(DB, Posicion, NumBytes)

                End Select

            End If

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Private Sub Escribir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BEscribir.Click
        Try

        Dim DB As Integer = TDb.Text
        Dim Posicion As Integer = TDireccion.Text
        Dim NumBytes As Integer = TNbytes.Text

        Select Case CoTipoDato.SelectedIndex
            Case 0 ' Sin definir

            Case 1 ' Byte
                Dim Byte1 As Integer = TCadena.Text
                If TDireccionHasta.Visible = False OrElse TDireccionHasta.Text = "" Then
                    LND_WinAC.BufferEscritura(0) = CByte(Byte1)
                Else
                    ' Range length sets how many bytes are written, e.g. addresses 10 to 13 give 4
                    ' bytes, all set to the same value.
                    NumBytes = CInt(TDireccionHasta.Text) - CInt(TDireccion.Text) + 1
                    For i As Integer = 0 To NumBytes - 1
                        LND_WinAC.BufferEscritura(i) = CByte(Byte1)
                    Next
                End If

            Case 2 ' Integer
                ' Masking to 16 bits lets negative input wrap; DivRem then yields the high byte as
                ' quotient and the low byte as remainder, so 1000 is stored as 3, 232, and -1 as
                ' 255, 255.
                Dim Int1 As Integer = CInt(TCadena.Text) And &HFFFF
                Dim Int2 As Integer
                Dim Byte0 As Byte = System.Math.DivRem(Int1, 256, Int2)
                LND_WinAC.BufferEscritura(0) = Byte0
                LND_WinAC.BufferEscritura(1) = CByte(Int2)
            Case 3 ' Dint
                Dim DInt1 As Integer = TCadena.Text
                ' Stored most significant byte first, e.g. 258 becomes 0, 0, 1, 2.
                LND_WinAC.BufferEscritura(0) = CByte((DInt1 >> 24) And &HFF)
                LND_WinAC.BufferEscritura(1) = CByte((DInt1 >> 16) And &HFF)
                LND_WinAC.BufferEscritura(2) = CByte((DInt1 >> 8) And &HFF)
                LND_WinAC.BufferEscritura(3) = CByte(DInt1 And &HFF)
            Case 4 ' String
                Dim Cadena As String = TCadena.Text
                ' Takes exactly NumBytes characters as their character codes; text shorter than
                ' NumBytes makes Substring throw.
                For i As Integer = 0 To NumBytes - 1
                    LND_WinAC.BufferEscritura(i) = CByte(Asc(Cadena.Substring(i, 1)))
                Next

        End Select

        ' One write of NumBytes bytes from the buffer, starting at Posicion; with index 0 the
        ' buffer is not filled here, so its current contents are sent.
        LND_WinAC.EscribirBytesDB(DB, Posicion, NumBytes)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

#End Region

#Region "Leer/Escribir - Cambiar tipo de Variable"

    ''' <summary>
    ''' Item order fixes the indices 0 to 5 that every Select Case in this form relies on.
    ''' </summary>
    Private Sub FormPrincipal_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.CoTipoDato.Items.Add("Sin definir")
        Me.CoTipoDato.Items.Add("Byte")
        Me.CoTipoDato.Items.Add("Integer")
        Me.CoTipoDato.Items.Add("DInt")
        Me.CoTipoDato.Items.Add("String")
        Me.CoTipoDato.Items.Add("Bit")

    End Sub

    ''' <summary>
    ''' Label and write button are reset on each change before the per-type settings apply; the
    ''' range box shown for Byte is not hidden again by the other cases.
    ''' </summary>
    Private Sub CoTipoDato_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CoTipoDato.SelectedIndexChanged

        Me.LNBytes.Text = "Nº bytes"
        Me.BEscribir.Enabled = True

        Select Case CoTipoDato.SelectedIndex
            Case 0 ' Sin definir
                Me.TNbytes.Enabled = True
            Case 1 ' Byte
                Me.TNbytes.Text = "1"
                Me.TNbytes.Enabled = False
                Me.LDireccionHasta.Visible = True
                Me.TDireccionHasta.Visible = True
            Case 2 ' Integer
                Me.TNbytes.Text = "2"
                Me.TNbytes.Enabled = False
            Case 3 ' Dint
                Me.TNbytes.Text = "4"
                Me.TNbytes.Enabled = False
            Case 4 ' String
                Me.TNbytes.Enabled = True
            Case 5
                Me.TNbytes.Text = "1"
                Me.TNbytes.Enabled = True
                Me.LNBytes.Text = "Nº bit"
                ' Writing is disabled for Bit, since Escribir_Click has no bit case.
                Me.BEscribir.Enabled = False

        End Select

    End Sub

#End Region

#Region "Control PLC"

    Private Sub BControl_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BControl.Click
        Try

            ' Descriptor built from the current form values; it is handed to the monitoring window
            ' rather than to LND_WinAC.
            Dim Conexion As New __Conexion(TNombre.Text, DireccionIp, CInt(Puerto.Value), CInt(NumRack.Value), CInt(NumSlot.Value))
            Dim Variables(0) As __Variable

            Dim Contador As Integer = 0
            Dim NumerosDB As String = ""
            While True

                Dim Nombre As String = InputBox("Nombre")

                If Nombre = "" Then
                    ' An empty name on the first prompt cancels everything; after that it ends
                    ' input and opens the window with the variables collected.
                    If Contador = 0 Then Exit Sub Else Exit While
                End If

                ' The previous DB is offered as the default; a non-numeric DB or address restarts
                ' at the name prompt without storing anything.
                NumerosDB = InputBox("DB", "", NumerosDB)
                If Not IsNumeric(NumerosDB) Then Continue While

                Dim Direccion As String = InputBox("Dirección")
                If Not IsNumeric(Direccion) Then Continue While

                Dim Tipo As String = InputBox("Tipo:       B:Byte  I:Int  D:Dint  S:String")

                Dim NumBytes As Integer
                Dim TipoDato As __Variable.TiposDato

                Select Case Tipo.ToUpper
                    Case "B"
                        NumBytes = 1
                        TipoDato = __Variable.TiposDato.t_Byte
                    Case "I"
                        NumBytes = 2
                        TipoDato = __Variable.TiposDato.t_Int
                    Case "D"
                        NumBytes = 4
                        TipoDato = __Variable.TiposDato.t_DInt
                    Case Else
                        Dim Bytes As String = InputBox("Nº bytes:")
                        If IsNumeric(Bytes) Then NumBytes = CInt(Bytes)
                        TipoDato = __Variable.TiposDato.t_String

                End Select

                Dim Variable As New __Variable(Nombre, Nombre, CInt(NumerosDB), CInt(Direccion), NumBytes, TipoDato, True, True, True, "")

                ' Slot 0 exists from the declaration; each later variable grows the array by one,
                ' and ReDim Preserve keeps the earlier entries.
                If Contador = 0 Then
                    Variables(0) = Variable
                Else
                    ReDim Preserve Variables(Contador)
                    Variables(Contador) = Variable
                End If

                Contador += 1

            End While


            ' The refresh interval in milliseconds comes from TMilisegundos; non-numeric text
            ' throws into the handler below.
            Dim FControl As New FControl(Conexion, CInt(TMilisegundos.Text), Variables)
            FControl.Show()

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

#End Region

End Class

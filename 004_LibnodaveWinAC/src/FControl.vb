Option Compare Text

Imports StrExtensiones

Public Class FControl

    ''' <summary>
    ''' Connection settings supplied to the constructor. Load shows its IP, port, rack and slot,
    ''' ComprobarIp pings its IP, and Iniciar passes it to _Lib.Conectar.
    ''' </summary>
    Private _Conexion As __Conexion
    ''' <summary>
    ''' Each variable's array index is also its row number. GeneraControles names that row's labels
    ''' with the index, and LabelLectura and LabelEscritura find the labels again by that name.
    ''' </summary>
    Private _Variables As __Variable()
    ''' <summary>
    ''' Polling period for Timer1. A value of zero or less keeps the designer interval, and Iniciar
    ''' then reads the variables once instead of starting the timer.
    ''' </summary>
    Private _Milisegundos As Integer
    ''' <summary>
    ''' Set only while Iniciar checks RaIniciar in code, so the CheckedChanged handler does not call
    ''' Iniciar a second time.
    ''' </summary>
    Private _Sincronizando As Boolean


    Private _Lib As Libnodave_WinAC

    ''' <summary>
    ''' Raised by LeerVariable when the displayed text of a variable with GenerarEventoLectura
    ''' changes. It carries the typed value, not the trimmed text.
    ''' </summary>
    Public Event Variable_Leida(Variable As __Variable, Valor As Object)
    ''' <summary>
    ''' Raised by Escribir after a successful write that changes the text shown in the variable's
    ''' write label.
    ''' </summary>
    Public Event Variable_Escrita(Variable As __Variable, Valor As Object)

    ''' <summary>
    ''' Every caught error ends up here: it is added to ListError and the BErrores button is shown
    ''' so the list can be opened. If even that fails, a message box is the fallback and the result
    ''' is False.
    ''' </summary>
    Private Function NuevoError(Exc As Exception) As Boolean
        Try
            ListError.Items.Add(Exc.ToString)
            BErrores.Visible = True
            Return True
        Catch ex As Exception
            MsgBox(ex.ToString)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Disconnects and stops the timer before the library object is released. Detener tolerates a
    ''' Nothing _Lib, so running it more than once is harmless.
    ''' </summary>
    Private Sub FControl_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Try
            Detener()
            _Lib = Nothing
        Catch ex As Exception
            NuevoError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Hides both the close button and the window's control box together. The result is always
    ''' True.
    ''' </summary>
    Public Function PermitirCerrar(Permitir As Boolean) As Boolean

        BCerrar.Visible = Permitir
        Me.ControlBox = Permitir

        Return True

    End Function

    Private Sub FControl_Load(sender As Object, e As EventArgs) Handles Me.Load

        Try
            ComprobarIp()

            ' With zero or a negative period, Timer1 keeps the interval set in the designer.
            If _Milisegundos > 0 Then
                Timer1.Interval = _Milisegundos
            End If


            LIp.Text = _Conexion.IP & ":" & _Conexion.Puerto.ToString
            LRack.Text = _Conexion.Rack.ToString
            LSlot.Text = _Conexion.Slot.ToString
            LMilisegundos.Text = _Milisegundos.ToString & "ms"

            ' The rows must exist before Iniciar runs, because the first read looks up the per-row
            ' labels by name.
            GeneraControles()

            ' The panel ends with the visibility given by VerBarraMenuItem.Checked. The toggle
            ' just before it only flips it once in between.
            If Me.Iniciar Then
                PanelTop.Visible = Not PanelTop.Visible
                PanelTop.Visible = VerBarraMenuItem.Checked
            End If

        Catch ex As Exception
            NuevoError(ex)
        End Try


    End Sub


    ''' <summary>
    ''' Builds one row of labels per variable by copying the position, width, colours and alignment
    ''' of the matching header label. The row index is appended to each name (for example
    ''' LLectura2), which is how the read and write helpers find them later. A Nothing array builds
    ''' nothing and leaves the form height as it is.
    ''' </summary>
    Private Function GeneraControles() As Boolean

        Dim I As Integer
        Dim D As Integer


        If _Variables IsNot Nothing Then
            I = 0
            For Each v As __Variable In _Variables

                ' Row top with one 5-pixel gap per row. For example, with LVarH.Top 10 and Height
                ' 20, row 0 sits at 35 and row 1 at 60.
                D = LVarH.Top + ((LVarH.Height + 5) * (I + 1))

                Dim LV As New Label
                LV.Name = "LVar" & I.ToString
                PanelMain.Controls.Add(LV)
                LV.Width = LVarH.Width
                LV.Left = LVarH.Left
                LV.Top = D
                LV.BackColor = LVarH.BackColor
                LV.ForeColor = LVarH.ForeColor
                LV.TextAlign = LVarH.TextAlign
                LV.Text = v.Nombre

                Dim DB As New Label
                DB.Name = "LDb" & I.ToString
                PanelMain.Controls.Add(DB)
                DB.Width = LDbH.Width
                DB.Left = LDbH.Left
                DB.Top = D
                DB.BackColor = LDbH.BackColor
                DB.ForeColor = LDbH.ForeColor
                DB.TextAlign = LDbH.TextAlign
                DB.Text = v.DB.ToString

                Dim Dir As New Label
                Dir.Name = "LDir" & I.ToString
                PanelMain.Controls.Add(Dir)
                Dir.Width = LDirH.Width
                Dir.Left = LDirH.Left
                Dir.Top = D
                Dir.BackColor = LDirH.BackColor
                Dir.ForeColor = LDirH.ForeColor
                Dir.TextAlign = LDirH.TextAlign
                Dir.Text = v.Direccion.ToString

                Dim tam As New Label
                tam.Name = "LTama" & I.ToString
                PanelMain.Controls.Add(tam)
                tam.Width = LTamaH.Width
                tam.Left = LTamaH.Left
                tam.Top = D
                tam.BackColor = LTamaH.BackColor
                tam.ForeColor = LTamaH.ForeColor
                tam.TextAlign = LTamaH.TextAlign
                tam.Text = v.NumeroBytes.ToString


                Dim tipo As New Label
                tipo.Name = "LTipo" & I.ToString
                PanelMain.Controls.Add(tipo)
                tipo.Width = LTipoH.Width
                tipo.Left = LTipoH.Left
                tipo.Top = D
                tipo.BackColor = LTipoH.BackColor
                tipo.ForeColor = LTipoH.ForeColor
                tipo.TextAlign = LTipoH.TextAlign
                ' Shows the enum name without its prefix, so t_DInt is displayed as DInt.
                tipo.Text = v.Tipo.ToString.Replace("t_", "")

                Dim LectuA As New Label
                LectuA.Name = "LLectura" & I.ToString
                PanelMain.Controls.Add(LectuA)
                LectuA.Width = LLecturaH.Width
                LectuA.Left = LLecturaH.Left
                LectuA.Top = D
                LectuA.BackColor = LLecturaH.BackColor
                LectuA.ForeColor = LLecturaH.ForeColor
                LectuA.TextAlign = LLecturaH.TextAlign
                LectuA.Text = ""
                ' Read labels are hidden for variables that are not read. Only these labels get
                ' the double-click handler that shows the previous value stored in the tooltip.
                LectuA.Visible = v.Leer
                AddHandler LectuA.DoubleClick, AddressOf LLecturaH_DoubleClick

                Dim EscritA As New Label
                EscritA.Name = "LEscritura" & I.ToString
                PanelMain.Controls.Add(EscritA)
                EscritA.Width = LEscrituraH.Width
                EscritA.Left = LEscrituraH.Left
                EscritA.Top = D
                EscritA.BackColor = LEscrituraH.BackColor
                EscritA.ForeColor = LEscrituraH.ForeColor
                EscritA.TextAlign = LEscrituraH.TextAlign
                EscritA.Text = ""
                EscritA.Visible = v.Escribir


                I = I + 1
            Next
            ' After the loop D is the top of the last row. Adding one row height gives its bottom,
            ' and the panels plus a 20-pixel margin size the form. An empty array leaves D at 0,
            ' so the form shrinks to the header height plus the panels.
            D = D + LVarH.Height
            Me.Height = D + PanelTop.Height + PanelBottom.Height + 20
        End If

        Return True

    End Function

    ''' <summary>
    ''' InitializeComponent has to run first so the title can be set. The form title keeps its
    ''' designer text when the connection has no name.
    ''' </summary>
    Public Sub New(Conexion As __Conexion, Milisegundos As Integer, Variables As __Variable())
        InitializeComponent()
        _Conexion = Conexion
        _Milisegundos = Milisegundos
        _Lib = New Libnodave_WinAC
        If _Conexion.Nombre <> "" Then
            Me.Text = _Conexion.Nombre
        End If
        _Variables = Variables
    End Sub

    ''' <summary>
    ''' One handler serves both radio buttons: only the unchecked one stays visible, so it acts as
    ''' the toggle. While _Sincronizando is set, only the visibility is updated.
    ''' </summary>
    Private Sub RaIniciar_CheckedChanged(sender As Object, e As EventArgs) Handles RaIniciar.CheckedChanged, RaDetener.CheckedChanged
        Try

            RaIniciar.Visible = Not RaIniciar.Checked
            RaDetener.Visible = Not RaDetener.Checked
            If _Sincronizando Then Return
            If RaIniciar.Checked Then
                Iniciar()
            Else
                Detener()
            End If

        Catch ex As Exception
            NuevoError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Marks the radio as started under the guard, pings, connects, and then either starts polling
    ''' or reads once. Any failed step falls through to Detener and returns False. A connection
    ''' failure also reports the library's message.
    ''' </summary>
    Public Function Iniciar() As Boolean
        Try

            _Sincronizando = True
            RaIniciar.Checked = True
            _Sincronizando = False

            If ComprobarIp() Then
                If _Lib.Conectar(_Conexion) Then
                    If _Milisegundos > 0 Then
                        Timer1.Enabled = True
                    Else
                        LeerVariables()
                    End If
                    Return True
                Else
                    NuevoError(New Exception(_Lib.Mensaje))
                End If
            End If

            Detener()
            Return False

        Catch ex As Exception
            NuevoError(ex)
            Return False
        Finally
            ' Forces LNombre to repaint so its colour shows the new connection state.
            LNombre.Invalidate()
        End Try

    End Function

    ''' <summary>
    ''' Disconnects only when connected, then resets the radio, the timer and the activity LED.
    ''' Setting RaDetener here is not guarded, so the CheckedChanged handler also runs and calls
    ''' Detener once more; by then the radio is already set, so that nested call raises no further
    ''' event.
    ''' </summary>
    Public Function Detener() As Boolean
        Try

            If _Lib Is Nothing Then

            Else
                If _Lib.Conectado Then
                    _Lib.Desconectar()
                End If
            End If
            RaDetener.Checked = True
            Timer1.Enabled = False
            LLed.Visible = False

            LNombre.Invalidate()

            Return True

        Catch ex As Exception
            NuevoError(ex)
            Return False
        End Try
    End Function

    Private Function LabelEscritura(I As Integer) As Label
        Try
            Return CType(PanelMain.Controls.Find("LEscritura" & I.ToString, False)(0), Label)
        Catch ex As Exception
            NuevoError(ex)
            Return Nothing
        End Try
    End Function

    Private Function LabelLectura(I As Integer) As Label
        Try
            Return CType(PanelMain.Controls.Find("LLectura" & I.ToString, False)(0), Label)
        Catch ex As Exception
            NuevoError(ex)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Repaints immediately only when ChVer is checked, so the blinking feedback can show while the
    ''' UI thread is busy polling.
    ''' </summary>
    Private Function Refrescar(Ctrl As Control) As Boolean
        Try
            If ChVer.Checked Then
                Ctrl.Refresh()
            End If
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Writes Valor to every writable variable whose Variable matches. Option Compare Text makes
    ''' the = test case-insensitive, and every match is written, not just the first. When connected
    ''' it returns True whatever the write results were. A failed conversion, such as CByte(300)
    ''' raising an overflow, is logged and gives False.
    ''' </summary>
    Public Function Escribir(Variable As String, Valor As Object) As Boolean
        Dim res As Boolean
        Try

            If _Lib.Conectado Then

                If ChVer.Checked Then
                    LLed.Visible = Not LLed.Visible
                    Refrescar(LLed)
                End If


                For I As Integer = 0 To _Variables.GetUpperBound(0)
                    With _Variables(I)
                        If .Escribir = True And .Variable = Variable Then
                            Dim L = LabelEscritura(I)
                            If L IsNot Nothing Then

                                Dim AntVal = L.Text

                                ' Only Byte, DInt, Int and String writes are handled. Other types
                                ' call no write method.
                                Select Case .Tipo
                                    Case __Variable.TiposDato.t_Byte
                                        res = _Lib.EscribirByte(.DB, .Direccion, CByte(Valor))
                                    Case __Variable.TiposDato.t_DInt
                                        res = _Lib.EscribirDInt(.DB, .Direccion, CInt(Valor))
                                    Case __Variable.TiposDato.t_Int
                                        res = _Lib.EscribirInt(.DB, .Direccion, CInt(Valor))
                                    Case __Variable.TiposDato.t_String
                                        res = _Lib.EscribirString(.DB, .Direccion, Valor.ToString)
                                End Select

                                If res Then
                                    Dim Texto As String = Valor.ToString
                                    ' The comparison is case-insensitive under Option Compare
                                    ' Text, so a change only in letter case does not update the
                                    ' label or raise the event.
                                    If Texto <> AntVal Then
                                        ' The tooltip keeps the previous text and the time of the
                                        ' change. It is the text that the double-click handler
                                        ' shows.
                                        ToolTip1.SetToolTip(L, "Valor anterior:'" & AntVal & "'" & vbCrLf & Format(Now, "G"))
                                        L.Text = Texto
                                        RaiseEvent Variable_Escrita(_Variables(I), Valor)
                                    End If
                                End If
                            End If

                        End If
                    End With
                Next

                Return True
            Else
                Return False
            End If


        Catch ex As Exception
            NuevoError(ex)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Finds the first variable with this name, ignoring case, and reads it. It returns Nothing
    ''' when no name matches, which is the same result as a failed or skipped read.
    ''' </summary>
    Public Function LeerVariable(Variable As String) As Object

        For I As Integer = 0 To _Variables.GetUpperBound(0)
            If _Variables(I).Variable.ToUpper = Variable.ToUpper Then
                Return LeerVariable(I)
            End If
        Next

        Return Nothing

    End Function

    Public Function LeerVariable(I As Integer) As Object
        Try
            Dim res As Object = Nothing
            If _Lib.Conectado Then
                With _Variables(I)
                    If .Leer Then
                        Dim L = LabelLectura(I)
                        If L IsNot Nothing Then

                            Dim AntVal As String = L.Text
                            If InStr(AntVal, "->", CompareMethod.Text) Then
                                SL.Datos.VCad(AntVal, "->")
                            End If

                            Select Case .Tipo
                                Case __Variable.TiposDato.t_Bit
                                    ' For bits, NumeroBytes is passed as the third argument.
                                    res = _Lib.LeerBit(.DB, .Direccion, .NumeroBytes)
                                Case __Variable.TiposDato.t_Byte
                                    res = _Lib.LeerByte(.DB, .Direccion)
                                Case __Variable.TiposDato.t_DInt
                                    res = _Lib.LeerDInt(.DB, .Direccion)
                                Case __Variable.TiposDato.t_Int
                                    res = _Lib.LeerInt(.DB, .Direccion)
                                Case __Variable.TiposDato.t_String
                                    res = _Lib.LeerString(.DB, .Direccion, .NumeroBytes)
                                ' This value is not read from the PLC. Nombre must hold host and
                                ' port separated by ':', and the TCP request is sent only when a
                                ' host remains and the port part is numeric.
                                Case __Variable.TiposDato.t_Bizerba

                                    Dim Aux As String = ""
                                    Dim IpApa As String = .Nombre
                                    Dim Host As String = SL.Datos.VCad(IpApa, ":")

                                    If Host <> "" AndAlso IsNumeric(IpApa) Then
                                        Dim Puerto As Integer = IpApa.A_Integer(False)
                                        If StrL.Utils.TcpIp.ClienteTcp.sh_EnviarDatos(.Variable, Host, Puerto, Chr(1) & "q" & Chr(37) & Chr(13) & Chr(10), 1, "@<", ">", Aux, "", "", False) Then

                                            ' Strips the unit, symbols, spaces and control
                                            ' characters from the reply.
                                            Aux = Aux.Replace("kg", "")
                                            Aux = Aux.Replace("!", "")
                                            Aux = Aux.Replace(")", "")
                                            Aux = Aux.Replace("+", "")
                                            Aux = Aux.Replace(" ", "")
                                            Aux = Aux.Replace(Chr(1), "")
                                            Aux = Aux.Replace(Chr(2), "")
                                            Aux = Aux.Replace(Chr(3), "")
                                            Aux = Aux.Replace(Chr(13), "")
                                            Aux = Aux.Replace(Chr(10), "")
                                            ' Uses the system decimal separator so IsNumeric and
                                            ' A_Double parse in the local culture. With a comma
                                            ' separator, ' 1.250kg' becomes '1,250' and is
                                            ' returned as a Double. Anything non-numeric is
                                            ' returned as text.
                                            Aux = Aux.Replace(".", SL.Sistema.SeparadorDecimal)

                                            If IsNumeric(Aux) Then
                                                res = Aux.A_Double(False)
                                            Else
                                                res = Aux
                                            End If
                                        End If
                                    End If


                            End Select

                            If res IsNot Nothing Then
                                Dim Texto As String = res.ToString
                                ' Strings read from a fixed-length area can carry NUL characters.
                                ' Removing them and trimming keeps padding from counting as a
                                ' change.
                                Texto = Texto.Replace(vbNullChar, "")
                                Texto = Texto.Trim
                                If Texto <> AntVal Then
                                    ToolTip1.SetToolTip(L, "Valor anterior:'" & AntVal & "'" & vbCrLf & Format(Now, "G"))
                                    L.Text = AntVal & "->" & Texto
                                    If .GenerarEventoLectura Then
                                        RaiseEvent Variable_Leida(_Variables(I), res)
                                    End If
                                End If
                            End If

                            ' The label's colour alternates between the header colour and yellow
                            ' on each read, so polling is visible even when the value stays the
                            ' same.
                            If ChVer.Checked Then
                                Dim c = L.ForeColor
                                If c = LLecturaH.ForeColor Then
                                    L.ForeColor = Color.Yellow
                                Else
                                    L.ForeColor = LLecturaH.ForeColor
                                End If
                                Refrescar(L)
                            End If
                        End If
                    End If
                End With
            End If

            Return res
        Catch ex As Exception
            NuevoError(ex)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' One polling cycle: it toggles the LED and reads every row in index order. Each row's errors
    ''' are logged inside LeerVariable, so one failing row does not stop the others. It returns
    ''' False without touching the LED when not connected.
    ''' </summary>
    Public Function LeerVariables() As Boolean
        Try

            If _Lib.Conectado Then


                LLed.Visible = Not LLed.Visible

                Refrescar(LLed)

                For I As Integer = 0 To _Variables.GetUpperBound(0)
                    LeerVariable(I)
                Next
                Return True
            Else
                Return False
            End If

        Catch ex As Exception
            NuevoError(ex)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Runs only while Iniciar has enabled the timer with a positive period. Detener disables it.
    ''' </summary>
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        LeerVariables()
    End Sub

    ''' <summary>
    ''' Shows a temporary text while the IP is checked and restores it in Finally even if the ping
    ''' throws. The 500 ms sleep blocks the UI thread, and the text only repaints before it when
    ''' ChVer is checked.
    ''' </summary>
    Private Sub LIp_DoubleClick(sender As Object, e As EventArgs) Handles LIp.DoubleClick

        Dim v = LIp.Text

        Try
            LIp.Text = "Comprobando IP...."
            Refrescar(LIp)
            Threading.Thread.Sleep(500)
            ComprobarIp()
        Catch ex As Exception
            NuevoError(ex)
        Finally
            LIp.Text = v
        End Try

    End Sub

    ''' <summary>
    ''' Sets the IP label colour by result: light green when the ping answers, salmon when it does
    ''' not, and red when no network is available. An exception from Ping is not caught here; each
    ''' caller catches it.
    ''' </summary>
    Public Function ComprobarIp() As Boolean
        If My.Computer.Network.IsAvailable Then
            If My.Computer.Network.Ping(_Conexion.IP) Then
                LIp.ForeColor = Color.LightGreen
                Return True
            Else
                LIp.ForeColor = Color.Salmon
                Return False
            End If
        Else
            LIp.ForeColor = Color.Red
            Return False
        End If
    End Function

    Private Sub BCerrar_Click(sender As Object, e As EventArgs) Handles BCerrar.Click
        Try
            Me.Close()
        Catch ex As Exception
            NuevoError(ex)
        End Try
    End Sub

    Private Sub LInfo_Click(sender As Object, e As EventArgs) Handles LInfo.Click
        MsgBox("Nortec Sistemas" & vbCrLf & "http://nortec.example")
    End Sub

    ''' <summary>
    ''' With no item selected, SelectedItem is Nothing and the exception text is shown instead.
    ''' </summary>
    Private Sub ListError_DoubleClick(sender As Object, e As EventArgs) Handles ListError.DoubleClick
        Try
            MsgBox(ListError.SelectedItem.ToString)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' The error list fills its container and each click toggles whether it is shown.
    ''' </summary>
    Private Sub BErrores_Click(sender As Object, e As EventArgs) Handles BErrores.Click
        Try
            LNombre.Invalidate()
            ListError.Dock = DockStyle.Fill
            ListError.Visible = Not ListError.Visible

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Private Sub LNombre_MouseDown(sender As Object, e As MouseEventArgs) Handles LNombre.MouseDown
        Try


        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Draws the form title vertically in LNombre: green while connected, red otherwise. Any
    ''' exception, including one after _Lib has been released on closing, is discarded by the empty
    ''' Catch.
    ''' </summary>
    Private Sub LNombre_Paint(sender As Object, e As PaintEventArgs) Handles LNombre.Paint
        Try
            Dim pt = New PointF(12, 8)
            Dim sf = New StringFormat
            Dim b As SolidBrush
            If _Lib.Conectado Then
                b = New SolidBrush(Color.FromArgb(255, 0, 255, 0))
            Else
                b = New SolidBrush(Color.FromArgb(255, 255, 0, 0))
            End If
            sf.FormatFlags = StringFormatFlags.DirectionVertical
            e.Graphics.DrawString(MyBase.Text, LNombre.Font, b, pt, sf)
            b.Dispose()
            sf.Dispose()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub IniciarMenuItem_Click(sender As Object, e As EventArgs) Handles IniciarMenuItem.Click
        Iniciar()
    End Sub

    Private Sub DetenerMenuItem_Click(sender As Object, e As EventArgs) Handles DetenerMenuItem.Click
        Detener()
    End Sub

    Private Sub VerBarraMenuItem_Click(sender As Object, e As EventArgs) Handles VerBarraMenuItem.Click
        Try
            PanelTop.Visible = VerBarraMenuItem.Checked
        Catch ex As Exception

        End Try
    End Sub

    Private Sub SiempreVisibleMenuItem_Click(sender As Object, e As EventArgs) Handles SiempreVisibleMenuItem.Click
        Try
            Me.TopMost = SiempreVisibleMenuItem.Checked
        Catch ex As Exception

        End Try
    End Sub

    Private Sub LVarH_Click(sender As Object, e As EventArgs) Handles LVarH.Click

    End Sub

    Private Sub BordeNormalMenuItem_Click(sender As Object, e As EventArgs) Handles BordeNormalMenuItem.Click
        Try
            Me.FormBorderStyle = FormBorderStyle.Sizable
        Catch ex As Exception

        End Try
    End Sub

    Private Sub BordeCajaHerramientasMenuItem_Click(sender As Object, e As EventArgs) Handles BordeCajaHerramientasMenuItem.Click
        Try
            Me.FormBorderStyle = FormBorderStyle.SizableToolWindow
        Catch ex As Exception

        End Try
    End Sub

    Private Sub BordeFijo3DMenuItem_Click(sender As Object, e As EventArgs) Handles BordeFijo3DMenuItem.Click
        Try
            Me.FormBorderStyle = FormBorderStyle.Fixed3D
        Catch ex As Exception

        End Try

    End Sub

    Private Sub BordeFijoSencilloMenuItem_Click(sender As Object, e As EventArgs) Handles BordeFijoSencilloMenuItem.Click
        Try
            Me.FormBorderStyle = FormBorderStyle.FixedSingle
        Catch ex As Exception
        End Try
    End Sub


    Private Sub BordeFijoHerramientasMenuItem_Click(sender As Object, e As EventArgs) Handles BordeFijoHerramientasMenuItem.Click
        Try
            Me.FormBorderStyle = FormBorderStyle.FixedToolWindow
        Catch ex As Exception

        End Try
    End Sub

    Private Sub BordeFijoDialogoMenuItem_Click(sender As Object, e As EventArgs) Handles BordeFijoDialogoMenuItem.Click
        Try
            Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Catch ex As Exception

        End Try
    End Sub


    Private Sub BordeNingunoMenuItem_Click(sender As Object, e As EventArgs) Handles BordeNingunoMenuItem.Click
        Try
            Me.FormBorderStyle = FormBorderStyle.None
        Catch ex As Exception
        End Try
    End Sub

    Private Sub LLecturaH_Click(sender As Object, e As EventArgs) Handles LLecturaH.Click

    End Sub


    ''' <summary>
    ''' Shared by the header label and every read label, with sender being the clicked label. It
    ''' shows the previous value and time that LeerVariable stored in that label's tooltip.
    ''' </summary>
    Private Sub LLecturaH_DoubleClick(sender As Object, e As EventArgs) Handles LLecturaH.DoubleClick
        Try
            Dim P = ToolTip1.GetToolTip(sender)
            If P <> "" Then
                MsgBox(P)
            Else
                MsgBox("No hay datos de lectura anterior")
            End If
        Catch ex As Exception

        End Try
    End Sub

End Class

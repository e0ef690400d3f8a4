Imports DevExpress.XtraEditors

''' <summary>Messages, input and calendar dialogs (a module: reached unqualified where SW or SW.Util is imported).</summary>
Public Module Util

    ''' <summary>Logs the error and shows it (Texto goes before the message).</summary>
    Public Sub MostrarError(ex As Exception, Optional Texto As String = "")
        VALRITO.Log.Logger.Error(ex)
        MessageBox.Show(If(Texto = "", "", Texto & vbCrLf) & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Sub

    Public Sub DarMensaje(Texto As String)
        MessageBox.Show(Texto, Application.ProductName)
    End Sub

    ''' <summary>Logs the error and shows it as a warning.</summary>
    Public Sub DarAlerta(ex As Exception)
        VALRITO.Log.Logger.Error(ex)
        MessageBox.Show(ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
    End Sub

    ''' <summary>
    ''' Asks for a value with Texto as the question; Valor comes in as the default and goes out as the answer.
    ''' SoloNumeros takes digits only, EsFecha a date, Titulo heads the window, PermitirVacio lets an empty answer
    ''' through, Multilinea asks for several lines, Password hides what is typed, Mayusculas turns it upper case.
    ''' False when cancelled (or empty, unless PermitirVacio).
    ''' </summary>
    Public Function StrInputBox(Texto As String, ByRef Valor As String, Optional SoloNumeros As Boolean = False, Optional EsFecha As Boolean = False,
                                Optional Titulo As String = "", Optional PermitirVacio As Boolean = False, Optional Multilinea As Boolean = False,
                                Optional Tactil As Boolean = False, Optional Password As Boolean = False, Optional Mayusculas As Boolean = False) As Boolean
        Using f As New System.Windows.Forms.Form With {.Text = If(Titulo = "", Application.ProductName, Titulo), .FormBorderStyle = FormBorderStyle.FixedDialog,
                                  .StartPosition = FormStartPosition.CenterParent, .MinimizeBox = False, .MaximizeBox = False,
                                  .ClientSize = New Size(420, If(Multilinea, 220, 120))}
            Dim l As New Label With {.Text = Texto, .Location = New Point(10, 10), .Size = New Size(400, 20)}
            Dim t As New TextBox With {.Name = "TValor", .Text = Valor, .Location = New Point(10, 35), .Width = 400, .Multiline = Multilinea,
                                       .Height = If(Multilinea, 120, 20), .UseSystemPasswordChar = Password}
            If Mayusculas Then t.CharacterCasing = CharacterCasing.Upper
            If SoloNumeros Then AddHandler t.KeyPress, Sub(s, e) e.Handled = Not (Char.IsDigit(e.KeyChar) OrElse Char.IsControl(e.KeyChar))
            Dim ok As New Button With {.Name = "BAceptar", .Text = "Aceptar", .DialogResult = DialogResult.OK, .Location = New Point(250, f.ClientSize.Height - 35)}
            Dim cancel As New Button With {.Name = "BCancelar", .Text = "Cancelar", .DialogResult = DialogResult.Cancel, .Location = New Point(335, f.ClientSize.Height - 35)}
            f.Controls.AddRange({l, t, ok, cancel})
            If Not Multilinea Then f.AcceptButton = ok
            f.CancelButton = cancel
            If f.ShowDialog() <> DialogResult.OK Then Return False
            If EsFecha AndAlso Not IsDate(t.Text) Then Return False
            If t.Text = "" AndAlso Not PermitirVacio Then Return False
            Valor = t.Text
            Return True
        End Using
    End Function

    ''' <summary>A calendar to pick a day; Fecha comes in as the day shown and goes out as the one chosen (short date). False when cancelled.</summary>
    Public Function MostrarCalendario(ByRef Fecha As String) As Boolean
        Using f As New System.Windows.Forms.Form With {.Text = "Fecha", .FormBorderStyle = FormBorderStyle.FixedToolWindow, .StartPosition = FormStartPosition.CenterParent, .AutoSize = True}
            Dim c As New MonthCalendar With {.Name = "Calendario", .MaxSelectionCount = 1, .Dock = DockStyle.Fill}
            If IsDate(Fecha) Then c.SetDate(CDate(Fecha))
            AddHandler c.DateSelected, Sub() f.DialogResult = DialogResult.OK
            f.Controls.Add(c)
            If f.ShowDialog() <> DialogResult.OK Then Return False
            Fecha = Format(c.SelectionStart, "d")
            Return True
        End Using
    End Function

    ''' <summary>The calendar for a control holding a date: the day chosen is written into its text (Formato: a date format, "" the short date).</summary>
    Public Function MostrarCalendario(Control As Control, Optional Formato As String = "") As Boolean
        Dim f = Control.Text
        If Not MostrarCalendario(f) Then Return False
        Control.Text = If(Formato = "", f, Format(CDate(f), Formato))
        Return True
    End Function

End Module

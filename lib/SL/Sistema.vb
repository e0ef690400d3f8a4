''' <summary>Facts about the machine the program runs on, and what it starts.</summary>
Public NotInheritable Class Sistema

    ''' <summary>The decimal separator of the current culture.</summary>
    Public Shared ReadOnly Property SeparadorDecimal As String
        Get
            Return Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator
        End Get
    End Property

    ''' <summary>Waits Milisegundos while the windows of the program keep answering.</summary>
    Public Shared Sub Pausa(Milisegundos As Integer)
        Dim fin = Date.Now.AddMilliseconds(Milisegundos)
        Do While Date.Now < fin
            Windows.Forms.Application.DoEvents()
            Threading.Thread.Sleep(Math.Min(20, Math.Max(0, CInt((fin - Date.Now).TotalMilliseconds))))
        Loop
    End Sub

    ''' <summary>Starts a program (or opens a file) with its arguments; False when it is not there or can't start.</summary>
    Public Shared Function EjecutarArchivo(Archivo As String, Optional Argumentos As String = "") As Boolean
        Try
            If Not IO.File.Exists(Archivo) Then Return False
            Process.Start(New ProcessStartInfo(Archivo, Argumentos) With {.UseShellExecute = False})
            Return True
        Catch ex As Exception
            VALRITO.Log.Logger.Error(ex)
            Return False
        End Try
    End Function

    ''' <summary>Files of the machine.</summary>
    Public NotInheritable Class Archivo

        ''' <summary>Adds a line at the end of the text file, keeping only its last MaximoCaracteres characters.</summary>
        Public Shared Function InsertarTexto(Archivo As String, Texto As String, MaximoCaracteres As Integer, Optional Log As Object = Nothing) As Boolean
            Dim t = If(IO.File.Exists(Archivo), IO.File.ReadAllText(Archivo), "") & Texto & Environment.NewLine
            If MaximoCaracteres > 0 AndAlso t.Length > MaximoCaracteres Then t = t.Substring(t.Length - MaximoCaracteres)
            IO.File.WriteAllText(Archivo, t)
            Return True
        End Function

        ''' <summary>The settings of the program: its setup file (the application's ".yml" beside it).</summary>
        Public NotInheritable Class Configuracion
            Public Shared Function LeerParametro(Parametro As String) As String
                Dim s As New VALRITO.Setup.__Setup(VALRITO.Setup.__Setup.GetAppSetupFile(VALRITO.Log.Logger.AppCode, ""))
                Return s.GetValue(Parametro)
            End Function
        End Class

    End Class

End Class

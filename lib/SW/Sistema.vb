''' <summary>What the program starts on the machine.</summary>
Public NotInheritable Class Sistema

    ''' <summary>
    ''' Starts a program, or opens a file with the program the machine gives it, in Directorio with the window
    ''' style and verb given; waits up to Espera ms for it to end (0: does not wait).
    ''' </summary>
    Public Shared Function EjecutarArchivo(Archivo As String, Argumentos As String, Optional Directorio As String = "",
                                           Optional Estilo As ProcessWindowStyle = ProcessWindowStyle.Normal,
                                           Optional Verbo As String = "", Optional Espera As Integer = 0) As Boolean
        Dim info As New ProcessStartInfo(Archivo, Argumentos) With {
            .WorkingDirectory = Directorio, .WindowStyle = Estilo, .Verb = Verbo,
            .UseShellExecute = Not Archivo.EndsWith(".exe", StringComparison.OrdinalIgnoreCase)}
        Dim p = Process.Start(info)
        If p IsNot Nothing AndAlso Espera > 0 Then p.WaitForExit(Espera)
        Return True
    End Function

End Class

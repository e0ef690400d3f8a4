''' <summary>Text and data helpers.</summary>
Public NotInheritable Class Datos

    ''' <summary>
    ''' Returns the text before the first Separador and leaves the text after it in Cadena. Without
    ''' Separador in Cadena, returns all of Cadena and leaves it empty.
    ''' </summary>
    Public Shared Function VCad(ByRef Cadena As String, Separador As String) As String
        If Cadena Is Nothing Then Cadena = ""
        Dim i As Integer = If(String.IsNullOrEmpty(Separador), -1, Cadena.IndexOf(Separador, StringComparison.Ordinal))
        Dim Valor As String
        If i < 0 Then
            Valor = Cadena
            Cadena = ""
        Else
            Valor = Cadena.Substring(0, i)
            Cadena = Cadena.Substring(i + Separador.Length)
        End If
        Return Valor
    End Function

End Class

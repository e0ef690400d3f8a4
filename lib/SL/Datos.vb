Imports System.Runtime.CompilerServices

''' <summary>Text and data helpers (a module: its functions are reached unqualified where SL is imported).</summary>
Public Module Datos

    ''' <summary>
    ''' Returns the text before the first Separador (a space when "") and leaves the text after it in Cadena.
    ''' Without Separador in Cadena, returns all of Cadena and leaves it empty.
    ''' </summary>
    Public Function VCad(ByRef Cadena As String, Separador As String) As String
        If Cadena Is Nothing Then Cadena = ""
        If String.IsNullOrEmpty(Separador) Then Separador = " "
        Dim i As Integer = Cadena.IndexOf(Separador, StringComparison.Ordinal)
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

    ''' <summary>The text before the first space or comma (the code of a "code  name" item or of a "code,name" row), the text given left as it is.</summary>
    <Extension()>
    Public Function VCad(Cadena As String) As String
        Dim i = If(Cadena, "").IndexOfAny({" "c, ","c})
        Return VCad(Cadena, If(i >= 0 AndAlso Cadena(i) = ","c, ",", " "))
    End Function

    ''' <summary>A value read from a row as text: Nothing and DBNull give "".</summary>
    Public Function A_Texto(Valor As Object) As String
        If Valor Is Nothing OrElse Valor Is DBNull.Value Then Return ""
        Return Valor.ToString()
    End Function

    ''' <summary>The values of one column (by name or index; the first by default) of every row, as text.</summary>
    <Extension()>
    Public Function A_Array(Tabla As DataTable, Optional Columna As Object = 0) As String()
        If Tabla Is Nothing Then Return New String() {}
        Return Tabla.Rows.Cast(Of DataRow)().Select(Function(r) A_Texto(If(TypeOf Columna Is String, r(CStr(Columna)), r(CInt(Columna))))).ToArray()
    End Function

    Public NotInheritable Class Fecha
        ''' <summary>The day of the year as three digits (1 January: "001").</summary>
        Public Shared Function DiaJuliano_s(Dia As Date) As String
            Return Dia.DayOfYear.ToString("000")
        End Function
    End Class

End Module

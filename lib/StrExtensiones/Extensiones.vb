Imports System.Globalization
Imports System.Runtime.CompilerServices

''' <summary>Extension methods on String.</summary>
Public Module Extensiones

    ''' <summary>The text as a number in the current culture; not a number gives 0, or throws if LanzarError.</summary>
    <Extension()>
    Public Function A_Double(Texto As String, LanzarError As Boolean) As Double
        Dim v As Double
        If Double.TryParse(If(Texto, "").Trim, NumberStyles.Float Or NumberStyles.AllowThousands, CultureInfo.CurrentCulture, v) Then Return v
        If LanzarError Then Throw New FormatException("'" & Texto & "' no es un número")
        Return 0
    End Function

    ''' <summary>The text as a whole number; not one gives 0, or throws if LanzarError.</summary>
    <Extension()>
    Public Function A_Integer(Texto As String, LanzarError As Boolean) As Integer
        Dim v As Integer
        If Integer.TryParse(If(Texto, "").Trim, NumberStyles.Integer, CultureInfo.CurrentCulture, v) Then Return v
        If LanzarError Then Throw New FormatException("'" & Texto & "' no es un número entero")
        Return 0
    End Function

    ''' <summary>The text as a SQL literal between Comilla, with each Comilla inside doubled (Nothing as empty).</summary>
    <Extension()>
    Public Function SQL_EntreComillas(Texto As String, Optional Comilla As String = "'") As String
        Return Comilla & If(Texto, "").Replace(Comilla, Comilla & Comilla) & Comilla
    End Function

End Module

Imports System.Globalization
Imports System.Runtime.CompilerServices

''' <summary>Extension methods on String and Object (also called as plain functions where the module is imported).</summary>
Public Module Extensiones

    ''' <summary>The text as a number in the current culture; not a number gives 0, or throws if LanzarError.</summary>
    <Extension()>
    Public Function A_Double(Texto As String, Optional LanzarError As Boolean = False) As Double
        Dim v As Double
        If Double.TryParse(If(Texto, "").Trim, NumberStyles.Float Or NumberStyles.AllowThousands, CultureInfo.CurrentCulture, v) Then Return v
        If LanzarError Then Throw New FormatException("'" & Texto & "' no es un número")
        Return 0
    End Function

    <Extension()>
    Public Function A_Decimal(Texto As String, Optional LanzarError As Boolean = False) As Decimal
        Dim v As Decimal
        If Decimal.TryParse(If(Texto, "").Trim, NumberStyles.Float Or NumberStyles.AllowThousands, CultureInfo.CurrentCulture, v) Then Return v
        If LanzarError Then Throw New FormatException("'" & Texto & "' no es un número")
        Return 0
    End Function

    ''' <summary>The text as a whole number; not one gives 0, or throws if LanzarError.</summary>
    <Extension()>
    Public Function A_Integer(Texto As String, Optional LanzarError As Boolean = False) As Integer
        Dim v As Integer
        If Integer.TryParse(If(Texto, "").Trim, NumberStyles.Integer, CultureInfo.CurrentCulture, v) Then Return v
        If LanzarError Then Throw New FormatException("'" & Texto & "' no es un número entero")
        Return 0
    End Function

    <Extension()>
    Public Function A_Long(Texto As String, Optional LanzarError As Boolean = False) As Long
        Dim v As Long
        If Long.TryParse(If(Texto, "").Trim, NumberStyles.Integer, CultureInfo.CurrentCulture, v) Then Return v
        If LanzarError Then Throw New FormatException("'" & Texto & "' no es un número entero")
        Return 0
    End Function

    ''' <summary>A value read from a row (Object) as a number: Nothing, DBNull and what is no number give 0 (plain functions, not extensions).</summary>
    Public Function A_Integer_O(Valor As Object) As Integer
        Return CInt(Math.Truncate(A_Decimal_O(Valor)))
    End Function

    <Extension()>
    Public Function A_Integer_O(Valor As Decimal) As Integer
        Return CInt(Math.Truncate(Valor))
    End Function

    Public Function A_Decimal_O(Valor As Object) As Decimal
        If Valor Is Nothing OrElse Valor Is DBNull.Value Then Return 0
        If TypeOf Valor Is String Then Return A_Decimal(CStr(Valor))
        If TypeOf Valor Is Boolean Then Return If(CBool(Valor), 1, 0)
        Try
            Return Convert.ToDecimal(Valor, CultureInfo.InvariantCulture)
        Catch ex As Exception
            Return 0
        End Try
    End Function

    Public Function A_Double_O(Valor As Object) As Double
        Return CDbl(A_Decimal_O(Valor))
    End Function

    Public Function A_Texto_O(Valor As Object, Optional Defecto As String = "") As String
        If Valor Is Nothing OrElse Valor Is DBNull.Value Then Return Defecto
        Return Valor.ToString()
    End Function

    ''' <summary>True for True, a number other than 0, or the texts 1, -1, true, s, si, y, yes.</summary>
    <Extension()>
    Public Function A_Boolean(Valor As Object) As Boolean
        If Valor Is Nothing OrElse Valor Is DBNull.Value Then Return False
        If TypeOf Valor Is Boolean Then Return CBool(Valor)
        If TypeOf Valor Is String Then Return VALRITO.Types.Text.ToBoolean(CStr(Valor))
        Return A_Decimal_O(Valor) <> 0
    End Function

    ''' <summary>The text between quotes for SQL, its quotes doubled.</summary>
    <Extension()>
    Public Function SQL_EntreComillas(Texto As String, Optional Comilla As String = "'") As String
        Return Comilla & If(Texto, "").Replace(Comilla, Comilla & Comilla) & Comilla
    End Function

    ''' <summary>The text before the first Separador (Texto keeps what follows it).</summary>
    <Extension()>
    Public Function GetFirstValue(ByRef Texto As String, Separador As String) As String
        Return VALRITO.Types.Text.GetFirstValue(Texto, Separador, StringComparison.Ordinal)
    End Function

End Module

''' <summary>Facts about the machine the program runs on.</summary>
Public NotInheritable Class Sistema

    ''' <summary>The decimal separator of the current culture.</summary>
    Public Shared ReadOnly Property SeparadorDecimal As String
        Get
            Return Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator
        End Get
    End Property

End Class

' Stands in for the voice control StrVoz and the speech recognizer under it (System.Speech, which works on Windows only
' and is not in Mono): it takes the grammars it is given and listens, but never hears a word, so the label it writes
' the words heard into stays as it is.

''' <summary>Voice control: the words heard from the grammar loaded are written into a label.</summary>
Public Class __StrVoz

    Private ReadOnly _etiqueta As Label
    ''' <summary>The grammar the words are heard from.</summary>
    Private _gramatica As Global.System.Speech.Recognition.Grammar

    ''' <summary>Milliseconds between a word and the next.</summary>
    Public Property Pausa_ms As Integer

    ''' <summary>Etiqueta: where each word heard is written.</summary>
    Public Sub New(Etiqueta As Label)
        _etiqueta = Etiqueta
    End Sub

    Public Sub Iniciar(Gramatica As Global.System.Speech.Recognition.Grammar, Continuo As Boolean)
        If Gramatica IsNot Nothing Then _gramatica = Gramatica
    End Sub

    ''' <summary>A grammar of the words given (a text of several lines gives one word a line).</summary>
    Public Function GeneraGramatica(Nombre As String, ParamArray Palabras As String()) As Global.System.Speech.Recognition.Grammar
        Return New Global.System.Speech.Recognition.Grammar(Nombre, Palabras.SelectMany(Function(p) p.Split({vbCrLf, vbLf}, StringSplitOptions.RemoveEmptyEntries)).ToArray())
    End Function

    ''' <summary>Listens to the words of the grammar from now on (Descargar: the one loaded before is dropped).</summary>
    Public Sub CargarGramatica(Gramatica As Global.System.Speech.Recognition.Grammar, Descargar As Boolean)
        _gramatica = Gramatica
    End Sub

End Class

Namespace Global.System.Speech.Recognition

    ''' <summary>The words a recognizer listens for.</summary>
    Public Class Grammar
        Private ReadOnly _nombre As String, _palabras As String()
        Public Sub New(Nombre As String, Palabras As String())
            _nombre = Nombre
            _palabras = Palabras
        End Sub
    End Class

End Namespace

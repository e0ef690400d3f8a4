' Files made from templates (the exchange files of the labellers). Their making is still to come: here is the member the
' labelling windows call.

Public Class ClGeneradorArchivos

    ''' <summary>Writes the file of the template Plantilla with the rows of Condicion on Db; RutaArchivo gets its path.</summary>
    Public Function EjecutarPlantilla(Db As Object, Plantilla As String, Condicion As String, b As Boolean, s1 As String, s2 As String, s3 As String,
                                      ByRef RutaArchivo As String) As Boolean
        Throw New NotImplementedException()
    End Function

End Class

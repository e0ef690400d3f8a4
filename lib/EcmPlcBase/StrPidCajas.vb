' The box-ID reader of a tower of boxes entering the robot palletiser. Its reading of the PLC's data blocks is still to
' come (the issue of the boxing line): here are the members and events the windows use.

''' <summary>What the PLC libraries share: the log they write to.</summary>
Public Class __EcmPlc
    Public Delegate Sub WriteStrLog(Texto As String)
End Class

''' <summary>The box-ID reader: a box read at the point (its type and codes).</summary>
Public Class __StrPidCajas

    Public Event FormularioCargado(sender As Object, e As EventArgs)
    Public Event NuevaCajaEnPID(iTipoCaja As Integer, iCodigo1 As String, iCodigo2 As String, iCodigo3 As String, iDatamatrix As String)

    ''' <summary>Starts the reader of the kind of PLC Tipo; Log gets its lines.</summary>
    Public Shared Function Start(Tipo As String, Log As __EcmPlc.WriteStrLog, Mostrar As Boolean, Parametros As String) As __StrPidCajas
        Throw New NotImplementedException()
    End Function

    Public Sub close()
        Throw New NotImplementedException()
    End Sub
    Public Function CajaRegistradaOK(Id As String, Rechazada As Boolean, Texto As String, b As Boolean) As Boolean
        Throw New NotImplementedException()
    End Function
    Public Sub ReLeerCajaPID()
        Throw New NotImplementedException()
    End Sub

End Class

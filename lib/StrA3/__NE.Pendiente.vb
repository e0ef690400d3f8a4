' The imports and the dispatch reader of the ribbon (FrmMain's "Importar" and "Expediciones" buttons) come with the
' document entry (FrmDoc) and write into the ERP; until they are written they say so. Replaced by their real code.
Partial Public Class __NE

    Private Shared Sub Pendiente()
        Throw New NotSupportedException("Esta opción de DocusOCR aún no está disponible")
    End Sub

    Public Sub WinPantallaImportarAsientos(PrefijoNuevasCuentas As String)
        Pendiente()
    End Sub

    Public Sub WinPantallaImportarCartera()
        Pendiente()
    End Sub

    Public Sub WinPantallaImportarFacturas()
        Pendiente()
    End Sub

    Public Sub ImportarBuzonTerceros(EsProveedor As Boolean, SoloNuevos As Boolean)
        Pendiente()
    End Sub

    Public Sub ImportarBuzonArticulos(SoloNuevos As Boolean)
        Pendiente()
    End Sub

    Public Sub WinPantallaExpedicion()
        Pendiente()
    End Sub

End Class

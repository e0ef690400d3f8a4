Imports StrMaestroDX

''' <summary>
''' Sets up the inherited master-record behaviour for the ArtGenerico table in the principal
''' database, with the title "Artículos genéricos".
''' </summary>
Public Class __ArticulosGenericos : Inherits __Maestro


    Public Sub New(db As __Conexion)
        ' Passes Crear_DD the key, name, audit user/date and Observaciones column names.
        MyBase.New(db, "ArtGenerico", Crear_DD("P_ArtGenerico", "AG", "", "ArtGen", "Nombre", "UsuarioCrea", "FechaCrea", "UsuarioModifica", "FechaModifica", "UsuarioAnulacion", "FechaAnulacion", "Observaciones", True, 15), "Artículos genéricos", 99999, __Conexion.BasesDeDatos.Principal)
    End Sub

End Class

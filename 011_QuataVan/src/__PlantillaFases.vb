' Maintains the phases of each template and keeps deletions consistent. Before a phase is removed,
' its raw-material and finished-product rows are removed through the owning __QuataVan object.
Imports StrMaestroDX
Imports SL
Imports StrTrazaCore
Imports StrGeneradorArchivos
Imports SW
Imports StrExtensiones

Public Class __PlantillaFases
    Inherits __Maestro
    Private _StrP As __QuataVan
    Sub New(StrP_ As __QuataVan)
        MyBase.New(StrP_.cnxE, "PlantillaFases", Crear_DD("P_PlantillaFases", "PF", "", "Plantilla,Fase", "Nombre", "UsuarioCrea", "FechaCrea", "UsuarioModifica", "FechaModifica", "UsuarioAnulacion", "FechaAnulacion", "Observaciones", True, 15), "Fases", 90)
        _StrP = StrP_
        CampoOrden = "ORDEN"
    End Sub

    Public Overrides Function Borrar_C(CondicionUnica As String) As Boolean
        'Primero se borra las MP y los PT
        _StrP.PlantillaMp.Borrar_C(CondicionUnica)
        _StrP.PlantillaPt.Borrar_C(CondicionUnica)

        If MyBase.Borrar_C(CondicionUnica) Then Return True
        Return False
    End Function
    Public Overrides Function Borrar(Codigo As String) As Boolean
        Dim Codigo2 = Codigo
        ' The template is split from a copy so that Codigo stays whole for Condicion and the base
        ' delete.
        Dim Plantilla = VCad(Codigo2, ",")

        'Primero se borra las MP y los PT de esa fase
        _StrP.PlantillaMp.Borrar_C(Condicion(Codigo))
        _StrP.PlantillaPt.Borrar_C(Condicion(Codigo))

        If MyBase.Borrar(Codigo) Then
            ' AsignarOrden is called on the phase's template only after a successful delete, but
            ' the dependent rows are already gone even if the delete fails.
            AsignarOrden(Plantilla)
            Return True
        End If
        Return False
    End Function
End Class

' Declares master-data classes on top of StrMaestroDX.__Maestro, and each constructor hands the
' base class a connection, a name, a table definition built by Crear_DD, a caption and a number.
' __Plantillas keeps its owning __QuataVan so it can open the editing form and reach the
' PlantillaFases master. Deleting a template removes its phases first. __RecursosTiempos answers
' resource lookups for an article by querying P_RecursosTiempos directly, falling back from the PM
' default to the AM default, then to the optimal row, then to any row.
Imports StrTrazaCore.Operaciones
Imports StrMaestroDX
Imports SW
Imports SL
Imports StrExtensiones

Public Class __PlantillaMp
    Inherits StrMaestroDX.__Maestro

    Public Sub New(cnx As StrMaestroDX.__Conexion)
        MyBase.New(cnx,
                   "PlantillaMP",
                   __Maestro.Crear_DD("P_PlantillaMp", "PMP", , "Plantilla,Fase,Linea", "Nombre", "UsuarioCrea", "FechaCrea", "UsuarioModifica", "FechaModifica", "UsuarioAnulacion", "FechaAnulacion", "Observaciones"),
                   "Definición de materia prima",
                   0
                  )
        ' Rows of this master are ordered by the ORDEN column. __PlantillaPt below does the same.
        MyBase.CampoOrden = "ORDEN"
    End Sub

End Class

Public Class __PlantillaPt
    Inherits StrMaestroDX.__Maestro

    Public Sub New(db As StrMaestroDx.__Conexion)
        MyBase.New(db,
                   "PlantillaPT",
                   __Maestro.Crear_DD("P_PlantillaPt", "PPT", , "Plantilla,Fase,Linea", "Nombre", "UsuarioCrea", "FechaCrea", "UsuarioModifica", "FechaModifica", "UsuarioAnulacion", "FechaAnulacion", "Observaciones"),
                   "Definición de producto",
                   5
                  )
        MyBase.CampoOrden = "ORDEN"
    End Sub
End Class

Public Class __Plantillas
    Inherits StrMaestroDX.__Maestro
    ''' <summary>
    ''' Kept so that editing and deletion can use the owning object's form, database helper and
    ''' phase master.
    ''' </summary>
    Private _StrP As __QuataVan

    Public Sub New(StrP_ As __QuataVan)
        ' The connection comes from StrP_.cnxE, so StrP_ must not be Nothing here.
        MyBase.New(StrP_.cnxE,
                   "Plantillas",
                   __Maestro.Crear_DD("P_Plantillas", "PL", , "Plantilla", "Nombre", "UsuarioCrea", "FechaCrea", "UsuarioModifica", "FechaModifica", "UsuarioAnulacion", "FechaAnulacion", "Observaciones", True, 15),
                   "Plantillas",
                   90
                  )
        _StrP = StrP_
    End Sub

    ''' <summary>
    ''' Shows FormPlantilla modally and returns its result. Using disposes the form afterwards. Any
    ''' exception is reported through MostrarError and turned into Abort instead of propagating.
    ''' </summary>
    Public Overrides Function WinPantallaEditar(ByRef Codigo As String, Optional Filtro As String = "") As DialogResult
        Try
            Using f As New FormPlantilla(_StrP, Codigo, True)
                Return f.ShowDialog
            End Using
        Catch ex As Exception
            MostrarError(ex, "")
            Return DialogResult.Abort
        End Try
    End Function

    ''' <summary>
    ''' Deletes the template's phases before the template itself, each under the composite key
    ''' "template,phase". For example, template "P1" with phases B (ORDEN 2) and A (ORDEN 1) deletes
    ''' "P1,B", then "P1,A", then "P1". The phase deletions' results are ignored, and only the base
    ''' delete decides the return value.
    ''' </summary>
    Public Overrides Function Borrar(Codigo As String) As Boolean
        Dim TPF As DataTable = _StrP.PlantillaFases.DataTable("Fase", "Plantilla=" & _StrP.dbE.SQL.PonComillas(Codigo), "ORDEN DESC", False, False)
        ' If no phase table comes back, the method goes straight to the base delete.
        If TPF IsNot Nothing Then
            For Each dr As DataRow In TPF.Rows
                Dim f As String = dr.Item(0).ToString
                _StrP.PlantillaFases.Borrar(Codigo & "," & f)
            Next
        End If
        Return MyBase.Borrar(Codigo)
    End Function

End Class

Public Class __RecursosTiempos
    Inherits StrMaestroDX.__Maestro

    Public Sub New(db As StrMaestroDx.__Conexion)
        MyBase.New(db,
                   "RecursosTiempos",
                   __Maestro.Crear_DD("P_RecursosTiempos", "RTS", , "Recursos,CodArticulo", "Nombre", "UsuarioCrea", "FechaCrea", "UsuarioModifica", "FechaModifica", "UsuarioAnulacion", "FechaAnulacion", "Observaciones", True, 15),
                   "Recursos / Tiempos",
                   10
                  )
    End Sub

    ''' <summary>
    ''' Chooses which default flag filters the lookup in DimeRecurso. SinDefinir adds no flag, so
    ''' any row for the article can match.
    ''' </summary>
    Public Enum TiposRecursos
        SinDefinir = 0
        AM = 1
        PM = 2
        Optimo = 3
    End Enum

    ''' <summary>
    ''' Returns the first resource for the article under Orden, Recursos ordering and fills
    ''' kg_Minuto and personas only on a hit. For example, asking for PM when only a DefectoAM row
    ''' exists returns that AM row's resource.
    ''' </summary>
    Public Function DimeRecurso(codArticulo As String,
                                tipo As TiposRecursos,
                       Optional ByRef kg_Minuto As Decimal = 0,
                       Optional ByRef personas As Integer = 0,
                       Optional fLog As FListaMensajes = Nothing
                      ) As String

        Dim SQL As String = "SELECT TOP 1 Recursos,kg_Minuto,Personas FROM P_RecursosTiempos"
        SQL += " WHERE CodArticulo=" & _DB.SQL.PonComillas(codArticulo)
        Select Case tipo
            Case TiposRecursos.AM
                SQL += " AND DefectoAM=1"
            Case TiposRecursos.PM
                SQL += " AND DefectoPM=1"
            Case TiposRecursos.Optimo
                SQL += " AND Optimo=1"
        End Select
        SQL += " ORDER BY Orden,Recursos"

        Dim dr As DataRow = _DB.DimeDataRow(SQL)
        If dr Is Nothing Then
            ' Fallback chain PM → AM → Optimo → SinDefinir. Each level retries with the same ByRef
            ' outputs and log.
            If tipo = TiposRecursos.PM Then Return DimeRecurso(codArticulo, TiposRecursos.AM, kg_Minuto, personas, fLog)
            If tipo = TiposRecursos.AM Then Return DimeRecurso(codArticulo, TiposRecursos.Optimo, kg_Minuto, personas, fLog)
            If tipo = TiposRecursos.Optimo Then Return DimeRecurso(codArticulo, TiposRecursos.SinDefinir, kg_Minuto, personas, fLog)
            ' Only the unfiltered SinDefinir lookup gets here, so an empty result means the
            ' article has no rows at all.
            If fLog IsNot Nothing Then fLog.NuevaLinea("No encontrado el recurso para el artículo " & codArticulo)
            Return ""
        Else
            Dim recurso As String = dr.Item(0).ToString
            kg_Minuto = Extensiones.A_Decimal_O(dr.Item(1))
            personas = Extensiones.A_Integer_O(dr.Item(2))
            Return recurso
        End If
    End Function
    ''' <summary>
    ''' Checks that a specific resource exists for the article and refreshes its rate and staffing.
    ''' An empty recurso is first replaced by the default found through DimeRecurso's AM fallback
    ''' chain.
    ''' </summary>
    Public Function ExisteRecurso(codArticulo As String,
                          ByRef recurso As String,
                          Optional ByRef kg_Minuto As Decimal = 0,
                          Optional ByRef personas As Integer = 0,
                          Optional fLog As FListaMensajes = Nothing
                      ) As Boolean

        ' DimeRecurso may already set kg_Minuto and personas, but the query below reads them again
        ' from the confirmed row.
        If recurso = "" Then recurso = DimeRecurso(codArticulo, TiposRecursos.AM, kg_Minuto, personas, fLog)
        Dim SQL As String = "SELECT TOP 1 Recursos,kg_Minuto,Personas FROM P_RecursosTiempos"
        SQL += " WHERE CodArticulo=" & _DB.SQL.PonComillas(codArticulo)
        SQL += " AND Recursos=" & _DB.SQL.PonComillas(recurso)
        SQL += " ORDER BY Orden,Recursos"

        Dim dr As DataRow = _DB.DimeDataRow(SQL)
        If dr Is Nothing Then
            If fLog IsNot Nothing Then
                ' An empty recurso at this point means the default lookup found nothing.
                If recurso = "" Then
                    fLog.NuevaLinea("No hay recurso defecto para el artículo " & codArticulo)

                Else
                    fLog.NuevaLinea("No encontrado el recurso '" & recurso & "' para el artículo " & codArticulo)
                End If
            End If
            Return False
        Else
            recurso = dr.Item(0).ToString
            kg_Minuto = Extensiones.A_Decimal_O(dr.Item(1))
            personas = Extensiones.A_Integer_O(dr.Item(2))
            Return True
        End If
    End Function
End Class

Public Class __TiposOrdenes
    Inherits StrMaestroDX.__Maestro

    Public Sub New(db As StrMaestroDx.__Conexion)
        ' Same pattern as the other masters, with the single field TipoOrden as the field list.
        MyBase.New(db,
                   "TiposOrdenes",
                   __Maestro.Crear_DD("P_TiposOrdenes", "PTO", , "TipoOrden", "Nombre", "UsuarioCrea", "FechaCrea", "UsuarioModifica", "FechaModifica", "UsuarioAnulacion", "FechaAnulacion", "Observaciones"),
                   "Tipos de órdenes",
                   10
                  )
    End Sub
End Class

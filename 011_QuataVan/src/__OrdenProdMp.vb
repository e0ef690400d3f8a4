' Manages the raw-material rows of production orders, keyed by order, template, phase, line and
' detail. It builds the next detail key for a line by querying the highest existing detail.
' DimeNuevoCodigo gets that number from DimeSiguienteDetalle and then rebuilds the key text around
' it.
Imports StrMaestroDX
Imports SL
Imports StrTrazaCore
Imports StrGeneradorArchivos
Imports SW

''' <summary>
''' Maestro de materias primas de cada orden de produccion
''' </summary>
Public Class __OrdenProdMp
    Inherits __Maestro

    Sub New(db As __Conexion)
        MyBase.New(db, "OrdenProdMP", Crear_DD("P_OrdenProdMp", "OMP", "", "OrdenProd,Plantilla,Fase,Linea,Detalle", "Nombre", "UsuarioCrea", "FechaCrea", "UsuarioModifica", "FechaModifica", "UsuarioAnulacion", "FechaAnulacion", "Observaciones", True, 0), "Definición de materia prima", 5)
        CampoOrden = "ORDEN"
    End Sub

    ''' <summary>
    ''' Given a code "order,template,phase,line", returns it with the next detail appended. For
    ''' example, "P1,T2,F3,4" with a highest Detalle of 7 becomes "P1,T2,F3,4,8". It returns an
    ''' empty string when the line part is not numeric.
    ''' </summary>
    Public Function DimeNuevoCodigo(Codigo As String) As String
        ' Codigo is passed by value, so the splitting done inside DimeSiguienteDetalle leaves this
        ' method's copy whole for the splits below.
        Dim det = DimeSiguienteDetalle(Codigo)
        If det > 0 Then
            Dim orden = VCad(Codigo, ",")
            Dim plantilla = VCad(Codigo, ",")
            Dim fase = VCad(Codigo, ",")
            Dim linea = VCad(Codigo, ",")
            Return orden & "," & plantilla & "," & fase & "," & linea & "," & det.ToString
        Else
            Return ""
        End If
    End Function

    Public Function DimeSiguienteDetalle(Codigo As String) As Integer
        Dim orden = VCad(Codigo, ",")
        Dim plantilla = VCad(Codigo, ",")
        Dim fase = VCad(Codigo, ",")
        Dim linea = VCad(Codigo, ",")
        ' The line is concatenated unquoted into the query, so only numeric lines are queried; any
        ' other value yields -1.
        If IsNumeric(linea) Then
            Dim x = "SELECT TOP 1 Detalle FROM " & Tabla
            x += " WHERE OrdenProd=" & _DB.Sql.PonComillas(orden)
            x += " AND Plantilla=" & _DB.Sql.PonComillas(plantilla)
            x += " AND Fase=" & _DB.Sql.PonComillas(fase)
            x += " AND Linea=" & linea
            x += " ORDER BY Detalle DESC"
            Dim it As Object() = _DB.DimeValorCampos(x)
            ' When nothing is returned the line has no detail yet, so the first detail is 1.
            If it IsNot Nothing Then
                Return CInt(it(0)) + 1
            End If
            Return 1
        End If
        Return -1
    End Function

End Class

Imports StrMaestroDX

' The part of __QuataVan that holds the masters of templates, orders and resources on the core's connection,
' and assigns resources to the product lines of the orders.
Partial Public Class __QuataVan

    Private _cnxE As __Conexion
    Private _ordenesProd As __OrdenesProd
    Private _ordenesTrabajo As __OrdenesTrabajo
    Private _plantillas As __Plantillas
    Private _plantillaFases As __PlantillaFases
    Private _plantillaMp As __PlantillaMp
    Private _plantillaPt As __PlantillaPt
    Private _artGenericos As __ArticulosGenericos
    Private _ordenProdFases As __OrdenProdFases
    Private _ordenProdMp As __OrdenProdMp
    Private _recursosTiempos As __RecursosTiempos

    ''' <summary>The connection the masters of QuataVan share: the core's database, signed by its user.</summary>
    Public ReadOnly Property cnxE As __Conexion
        Get
            If _cnxE Is Nothing Then _cnxE = New __Conexion(_core, Nothing, _core.CompanyCode, _core.Identificacion.Usuario.Codigo)
            Return _cnxE
        End Get
    End Property

    ''' <summary>The core's database as the older database object.</summary>
    Public ReadOnly Property dbE As SW.__DB
        Get
            Return _core.dbE
        End Get
    End Property

    Public ReadOnly Property OrdenesProd As __OrdenesProd
        Get
            If _ordenesProd Is Nothing Then _ordenesProd = New __OrdenesProd(Me)
            Return _ordenesProd
        End Get
    End Property

    Public ReadOnly Property OrdenesTrabajo As __OrdenesTrabajo
        Get
            If _ordenesTrabajo Is Nothing Then _ordenesTrabajo = New __OrdenesTrabajo(Me)
            Return _ordenesTrabajo
        End Get
    End Property

    Public ReadOnly Property Plantillas As __Plantillas
        Get
            If _plantillas Is Nothing Then _plantillas = New __Plantillas(Me)
            Return _plantillas
        End Get
    End Property

    Public ReadOnly Property PlantillaFases As __PlantillaFases
        Get
            If _plantillaFases Is Nothing Then _plantillaFases = New __PlantillaFases(Me)
            Return _plantillaFases
        End Get
    End Property

    Public ReadOnly Property PlantillaMp As __PlantillaMp
        Get
            If _plantillaMp Is Nothing Then _plantillaMp = New __PlantillaMp(cnxE)
            Return _plantillaMp
        End Get
    End Property

    Public ReadOnly Property PlantillaPt As __PlantillaPt
        Get
            If _plantillaPt Is Nothing Then _plantillaPt = New __PlantillaPt(cnxE)
            Return _plantillaPt
        End Get
    End Property

    Public ReadOnly Property ArtGenericos As __ArticulosGenericos
        Get
            If _artGenericos Is Nothing Then _artGenericos = New __ArticulosGenericos(cnxE)
            Return _artGenericos
        End Get
    End Property

    Public ReadOnly Property OrdenProdFases As __OrdenProdFases
        Get
            If _ordenProdFases Is Nothing Then _ordenProdFases = New __OrdenProdFases(Me)
            Return _ordenProdFases
        End Get
    End Property

    Public ReadOnly Property OrdenProdMp As __OrdenProdMp
        Get
            If _ordenProdMp Is Nothing Then _ordenProdMp = New __OrdenProdMp(cnxE)
            Return _ordenProdMp
        End Get
    End Property

    Public ReadOnly Property RecursosTiempos As __RecursosTiempos
        Get
            If _recursosTiempos Is Nothing Then _recursosTiempos = New __RecursosTiempos(cnxE)
            Return _recursosTiempos
        End Get
    End Property

    ''' <summary>
    ''' Gives a product line of an order (a row of P_OrdenProdPT) a resource with its kg per minute and people:
    ''' Codigo "~AM", "~PM" or "~OP" takes the article's resource of that kind (or the next one found), any other
    ''' code that resource of the article. False (with the reason in Log) when the article has none.
    ''' </summary>
    Public Function AsignarRecursos(Fila As DataRow, Codigo As String, Log As SW.FListaMensajes) As Boolean
        Dim articulo = Fila("CodArticulo").ToString()
        Dim recurso = Codigo, kg As Decimal, personas As Integer
        Select Case Codigo
            Case "~AM" : recurso = RecursosTiempos.DimeRecurso(articulo, __RecursosTiempos.TiposRecursos.AM, kg, personas, Log)
            Case "~PM" : recurso = RecursosTiempos.DimeRecurso(articulo, __RecursosTiempos.TiposRecursos.PM, kg, personas, Log)
            Case "~OP" : recurso = RecursosTiempos.DimeRecurso(articulo, __RecursosTiempos.TiposRecursos.Optimo, kg, personas, Log)
            Case Else : If Not RecursosTiempos.ExisteRecurso(articulo, recurso, kg, personas, Log) Then recurso = ""
        End Select
        If recurso = "" Then Return False
        Return OrdenProdPt.Actualizar(OrdenProdPt.DimeCodigo(Fila), {"Recursos", "kg_Minuto", "Personas"}, {recurso, kg, personas})
    End Function

    ''' <summary>Gives every product line of the order that has no resource its article's default one; how many lines got one.</summary>
    Public Function AsignarRecursosDefecto(OrdenProd As String, Log As SW.FListaMensajes) As Integer
        Dim n = 0
        For Each fila As DataRow In OrdenProdPt.DataTable("*", "OrdenProd=" & dbE.SQL.PonComillas(OrdenProd) & " AND COALESCE(Recursos,'')=''", "", False, True).Rows
            If AsignarRecursos(fila, "~AM", Log) Then n += 1
        Next
        Return n
    End Function

End Class

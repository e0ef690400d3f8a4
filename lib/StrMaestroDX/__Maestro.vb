Imports System.Text.RegularExpressions
Imports VALRITO.Data

''' <summary>
''' A master: one table of the database shown in a grid window (FMaestro) with new, edit and delete,
''' and its new/edit dialog (DataForms.FMaestroEditar).
''' </summary>
Partial Public Class __Maestro

    ''' <summary>Describes a master table by the names of its columns, for masters not built on a __MasterTable (see Crear_DD).</summary>
    Public Class EstructuraDatosMaestros
        Public Tabla, Prefijo, CampoId, CamposCodigo, CampoNombre As String
        Public CampoUsuarioCrea, CampoFechaCrea, CampoUsuarioModifica, CampoFechaModifica, CampoUsuarioAnulacion, CampoFechaAnulacion, CampoObservaciones As String

        ''' <summary>The table's definition, its columns read from Db (CampoOrden: the column that orders its rows).</summary>
        Public Function Definicion(Db As IDb, Optional CampoOrden As String = "") As __TableDefinition
            Return New __TableDefinition(Tabla, Prefijo, CampoId, CamposCodigo, CampoNombre, AddressOf Db.Schema.GetSchemaTable, CampoOrden, "",
                                         CampoFechaCrea, CampoFechaModifica, CampoFechaAnulacion, CampoObservaciones,
                                         CampoUsuarioCrea, CampoUsuarioModifica, CampoUsuarioAnulacion)
        End Function
    End Class

    ''' <summary>
    ''' The description of a master table: its name, prefix (alias), id column, code columns (comma separated), name column,
    ''' and the columns of who and when created, modified and cancelled it and of its notes; an empty name means none.
    ''' The options after CampoObservaciones (Opcion1 to Opcion7) are not used by this layer.
    ''' </summary>
    Public Shared Function Crear_DD(Tabla As String, Prefijo As String, Optional CampoId As String = "", Optional CamposCodigo As String = "", Optional CampoNombre As String = "",
                                    Optional CampoUsuarioCrea As String = "", Optional CampoFechaCrea As String = "", Optional CampoUsuarioModifica As String = "",
                                    Optional CampoFechaModifica As String = "", Optional CampoUsuarioAnulacion As String = "", Optional CampoFechaAnulacion As String = "",
                                    Optional CampoObservaciones As String = "", Optional Opcion1 As Boolean = False, Optional Opcion2 As Integer = 0,
                                    Optional Opcion3 As String = "", Optional Opcion4 As String = "", Optional Opcion5 As String = "",
                                    Optional Opcion6 As String = "", Optional Opcion7 As String = "") As EstructuraDatosMaestros
        Return New EstructuraDatosMaestros With {
            .Tabla = Tabla, .Prefijo = Prefijo, .CampoId = CampoId, .CamposCodigo = CamposCodigo, .CampoNombre = CampoNombre,
            .CampoUsuarioCrea = CampoUsuarioCrea, .CampoFechaCrea = CampoFechaCrea, .CampoUsuarioModifica = CampoUsuarioModifica,
            .CampoFechaModifica = CampoFechaModifica, .CampoUsuarioAnulacion = CampoUsuarioAnulacion, .CampoFechaAnulacion = CampoFechaAnulacion,
            .CampoObservaciones = CampoObservaciones}
    End Function

    Private _fMaestro As FMaestro

    ''' <summary>MaxRegistros: how many rows the grid window shows at most (0: all).</summary>
    Public Sub New(Conexion As __Conexion, Tabla As __MasterTable, MaxRegistros As Integer)
        Me.Conexion = Conexion
        Me.Table = Tabla
        Me.MaxRegistros = MaxRegistros
    End Sub

    Public ReadOnly Property Conexion As __Conexion
    Public Property Table As __MasterTable
    Public ReadOnly Property MaxRegistros As Integer

    Public ReadOnly Property Db As IDb
        Get
            Return Table.Db
        End Get
    End Property

    ''' <summary>Columnas of the rows of Filtro (SQL as given; empty: every row), in Orden (empty: the table's order, then codes, then id).</summary>
    Public Function DataTable(Optional Columnas As String = "*", Optional Filtro As String = "", Optional Orden As String = "",
                              Optional OmitirAnulados As Boolean = False, Optional SinMaximo As Boolean = False) As DataTable
        Dim def = Table.TableDefinition
        Columnas = Marcas(If(Columnas = "", "*", Columnas))
        Filtro = Marcas(Filtro)
        If OmitirAnulados AndAlso def.CancelDateColumn <> "" Then Filtro = If(Filtro = "", "", "(" & Filtro & ") AND ") & def.CancelDateColumn & " IS NULL"
        Orden = Marcas(Orden)
        If Orden = "" Then Orden = String.Join(",", {def.OrderColumn}.Concat(def.CodeColumnsArray).Concat({def.IdColumn}).Where(Function(c) c <> "").Distinct())
        Dim sql = "SELECT " & If(MaxRegistros > 0 AndAlso Not SinMaximo, "TOP " & MaxRegistros & " ", "") & Columnas & " FROM " & def.TableName &
                  If(_dd IsNot Nothing AndAlso def.Alias <> "", " " & def.Alias, "") &
                  If(Filtro <> "", " WHERE " & Filtro, "") & If(Orden <> "", " ORDER BY " & Orden, "")
        Return Db.GetDataTable(sql)
    End Function

    ''' <summary>The first row of Filtro (SQL as given), or Nothing.</summary>
    Public Function GetRow_C(Filtro As String) As IRow
        Return Table.GetFirstRow(Filtro)
    End Function

    Public Function Existe(Id As Integer) As Boolean
        Return GetRow(Id) IsNot Nothing
    End Function

    ''' <summary>Sets Campos of the row Id to Valores (its modification date and user too); the texts "NULL" and "GETDATE()" stand for those SQL values.</summary>
    Public Function Actualizar(Id As Integer, Campos As String(), Valores As Object()) As Boolean
        Dim c = Campos.ToList(), v = Valores.Select(AddressOf ValorSql).ToList()
        Firmar(Table.TableDefinition.UpdateUserColumn, c, v)
        Return Table.UpdateRow(Id, c.ToArray(), v.ToArray())
    End Function

    Public Function Actualizar(Fila As IRow, Campos As String(), Valores As Object()) As Boolean
        Return Actualizar(Fila.Id, Campos, Valores)
    End Function

    Public Function GetRow(Fila As DataRow, Optional Recargar As Boolean = False) As IRow
        Dim r = Table.GetRow(Fila)
        If Recargar Then r?.Invalidate()
        Return r
    End Function

    Public Function GetRow(Id As Integer) As IRow
        Return Table.GetRow(Id)
    End Function

    ''' <summary>
    ''' The master's grid window over the rows of Filtro: a child of FormPadre (MDI), or a dialog when there is none.
    ''' An open one is brought back (reloaded when ForzarRecarga).
    ''' </summary>
    Public Overridable Function WinPantallaMaestro(Optional FormPadre As Form = Nothing, Optional Filtro As String = "", Optional ForzarRecarga As Boolean = False) As Form
        Dim f = WinForm_Maestro(FormPadre, Filtro, ForzarRecarga)
        f.Mostrar()
        Return f
    End Function

    ''' <summary>The master's grid window, not shown: FormularioRecienCreado says whether it is a new one.</summary>
    Public Function WinForm_Maestro(FormPadre As Form, Filtro As String, Optional ForzarRecarga As Boolean = False) As FMaestro
        If _fMaestro Is Nothing OrElse _fMaestro.IsDisposed Then
            _fMaestro = New FMaestro(Me, Filtro)
            If FormPadre IsNot Nothing Then _fMaestro.MdiParent = FormPadre
        Else
            _fMaestro.FormularioRecienCreado = False
            If ForzarRecarga Then _fMaestro.Cargar(Filtro)
        End If
        Return _fMaestro
    End Function

    ''' <summary>
    ''' The dialog for a new row, its fields filled from defaultFields ("Col=value AND Col='text'"); on OK Fila is the row added.
    ''' Tabs/CamposTab (pages of fields) are not used here.
    ''' </summary>
    Public Overridable Function WinPantallaNuevo(ByRef Fila As IRow, Optional Tabs As String() = Nothing, Optional CamposTab As String() = Nothing, Optional defaultFields As String = "") As DialogResult
        Return WinEditor(Fila, Nothing, ValoresDeFiltro(defaultFields))
    End Function

    ''' <summary>The dialog that edits Fila; on OK Fila is the row as saved.</summary>
    Public Overridable Function WinPantallaEditar(ByRef Fila As IRow) As DialogResult
        Return WinEditor(Fila, Fila, Nothing)
    End Function

    Public Overridable Function WinPantallaEditar(Fila As DataRow) As DialogResult
        If _dd IsNot Nothing AndAlso CamposClave.Length > 0 Then Return WinPantallaEditar(DimeCodigo(Fila))
        Return WinPantallaEditar(GetRow(Fila))
    End Function

    Protected Function WinEditor(ByRef Fila As IRow, Editar As IRow, Valores As Dictionary(Of String, Object)) As DialogResult
        Using f As New DataForms.FMaestroEditar(Me, Editar, Valores)
            Dim r = f.ShowDialog()
            If r = DialogResult.OK Then Fila = f.Fila
            Return r
        End Using
    End Function

    ''' <summary>"A=1 AND B='x''y'" as A: "1", B: "x'y".</summary>
    Public Shared Function ValoresDeFiltro(Filtro As String) As Dictionary(Of String, Object)
        Dim d As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)
        For Each parte In Regex.Split(If(Filtro, ""), "\s+AND\s+", RegexOptions.IgnoreCase)
            Dim i = parte.IndexOf("="c)
            If i <= 0 Then Continue For
            Dim v = parte.Substring(i + 1).Trim()
            If v.Length >= 2 AndAlso v.StartsWith("'") AndAlso v.EndsWith("'") Then v = v.Substring(1, v.Length - 2).Replace("''", "'")
            d(parte.Substring(0, i).Trim()) = v
        Next
        Return d
    End Function

End Class

Imports System.Text.RegularExpressions
Imports VALRITO.Data

''' <summary>
''' A master: one table of the database shown in a grid window (FMaestro) with new, edit and delete,
''' and its new/edit dialog (DataForms.FMaestroEditar).
''' </summary>
Partial Public Class __Maestro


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

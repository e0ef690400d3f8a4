Imports DevExpress.XtraEditors
Imports VALRITO.Data
Imports VALRITO.Types

' A master described by the names of its columns (Crear_DD), its rows found by their code: the key columns'
' values joined by commas ("OP1,PL1,2"), or given as an array.
Partial Public Class __Maestro

    Private _dd As EstructuraDatosMaestros
    Private _campoOrden As String = ""

    ''' <summary>A master of the table DD describes; Titulo heads its windows.</summary>
    Public Sub New(Conexion As __Conexion, Nombre As String, DD As EstructuraDatosMaestros, Titulo As String,
                   Optional Nivel As Integer = 0, Optional BaseDatos As __Conexion.BasesDeDatos = __Conexion.BasesDeDatos.Principal)
        Me.New(Conexion, New __MasterTable(Nombre, Conexion.Db_Principal, DD.Definicion(Conexion.Db_Principal), Titulo), 0)
        _dd = DD
        Me.Nombre = Nombre
        Me.Titulo = Titulo
    End Sub

    Public ReadOnly Property Nombre As String = ""
    Public ReadOnly Property Titulo As String = ""
    ''' <summary>Kept for the callers that set it: nothing is cached here, every read goes to the database.</summary>
    Public Property BorrarCacheDatos As Boolean
    ''' <summary>The date column(s) that the master's lists filter by.</summary>
    Public Property CamposFecha As String = ""
    ''' <summary>True: adding a row writes no entry in the log.</summary>
    Public Property OmitirLogCrear As Boolean

    ''' <summary>The older database object on the master's connection.</summary>
    Public ReadOnly Property _DB As SW.__DB
        Get
            Return Conexion.Db
        End Get
    End Property

    Public ReadOnly Property Tabla As String
        Get
            Return Table.TableDefinition.TableName
        End Get
    End Property

    ''' <summary>"Table Alias" for a FROM clause, or only the alias.</summary>
    Public Function AliasTabla(Optional ConTabla As Boolean = True) As String
        Dim a = Table.TableDefinition.Alias
        If Not ConTabla Then Return a
        Return Tabla & If(a = "", "", " " & a)
    End Function

    Public ReadOnly Property CamposClave As String()
        Get
            Return Table.TableDefinition.CodeColumnsArray
        End Get
    End Property

    Public ReadOnly Property CampoCodigo As String
        Get
            Return If(CamposClave.FirstOrDefault(), Table.TableDefinition.IdColumn)
        End Get
    End Property

    Public ReadOnly Property CampoNombre As String
        Get
            Return Table.TableDefinition.NameColumn
        End Get
    End Property

    ''' <summary>The column that orders the rows (among those with the same first key).</summary>
    Public Property CampoOrden As String
        Get
            Return _campoOrden
        End Get
        Set(value As String)
            _campoOrden = value
            If _dd IsNot Nothing Then Table = New __MasterTable(Nombre, Db, _dd.Definicion(Db, value), Titulo)
        End Set
    End Property

    ''' <summary>Text with the marks {OmitirAnulados}, {CampoCodigo}, {CampoNombre}, {Codigo}, {Nombre} put as this table's.</summary>
    Public Function Marcas(Texto As String) As String
        If String.IsNullOrEmpty(Texto) Then Return ""
        Dim def = Table.TableDefinition
        Return Texto.Replace("{OmitirAnulados}", If(def.CancelDateColumn = "", "0=0", def.CancelDateColumn & " IS NULL")) _
                    .Replace("{CampoCodigo}", CampoCodigo).Replace("{Codigo}", CampoCodigo) _
                    .Replace("{CampoNombre}", If(CampoNombre = "", CampoCodigo, CampoNombre)).Replace("{Nombre}", If(CampoNombre = "", CampoCodigo, CampoNombre))
    End Function

    ''' <summary>The values of the key columns: from "a,b,c", an array, or a row of the table.</summary>
    Public Function Claves(Codigo As Object) As Object()
        If TypeOf Codigo Is DataRow Then
            Dim dr = CType(Codigo, DataRow)
            Return CamposClave.Select(Function(c) dr(c)).ToArray()
        End If
        If TypeOf Codigo Is Array AndAlso Not TypeOf Codigo Is String Then Return CType(Codigo, IEnumerable).Cast(Of Object)().ToArray()
        Dim texto = DataRow_.GetValue_s(Codigo)
        If CamposClave.Length <= 1 Then Return {texto}
        Return texto.Split(","c).Cast(Of Object)().ToArray()
    End Function

    ''' <summary>The code of a row: its key values joined by commas.</summary>
    Public Function DimeCodigo(Fila As DataRow) As String
        Return String.Join(",", Claves(Fila).Select(Function(v) DataRow_.GetValue_s(v)))
    End Function

    ''' <summary>"Key1='a' AND Key2='b'" for the row of Codigo (Prefijo: the alias put before each column).</summary>
    Public Overridable Function Condicion(Codigo As Object, Optional Prefijo As String = "") As String
        Dim v = Claves(Codigo)
        If CamposClave.Length = 0 Then Return If(Prefijo = "", "", Prefijo & ".") & Table.TableDefinition.IdColumn & "=" & Db.ToSql(v(0))
        Return String.Join(" AND ", CamposClave.Select(Function(c, i) If(Prefijo = "", "", Prefijo & ".") & c & "=" & Db.ToSql(If(i < v.Length, DataRow_.GetValue_s(v(i)), ""))))
    End Function

    ''' <summary>The same, each column with the table's alias before it when ConAlias.</summary>
    Public Function Condicion(Codigo As Object, ConAlias As Boolean) As String
        Return Condicion(Codigo, If(ConAlias, Table.TableDefinition.Alias, ""))
    End Function

    Public Function DataRow(Codigo As Object) As DataRow
        Return get_Registro_C(Condicion(Codigo))
    End Function

    ''' <summary>The first row of the condition (SQL as given), Nothing when none.</summary>
    Public Function get_Registro_C(Condicion As String, Optional LanzarError As Boolean = False) As DataRow
        Dim dr = Db.GetDataRow("SELECT * FROM " & Tabla & " WHERE " & Marcas(Condicion))
        If dr Is Nothing AndAlso LanzarError Then Throw New Exception("No existe en " & Tabla & ": " & Condicion)
        Return dr
    End Function

    ''' <summary>The rows of Filtro; the first argument is kept for the callers (every read goes to the database).</summary>
    Public Function DT(Recargar As Boolean, Campos As String, Filtro As String, Optional Orden As String = "") As DataTable
        Return DataTable(Campos, Filtro, Orden, False, True)
    End Function

    Public Function Existe(Codigo As Object, Optional Avisar As Boolean = False) As Boolean
        Dim r = DataRow(Codigo) IsNot Nothing
        If Not r AndAlso Avisar Then MessageBox.Show("No existe " & DataRow_.GetValue_s(If(TypeOf Codigo Is Array, String.Join(",", CType(Codigo, IEnumerable).Cast(Of Object)()), Codigo)), Titulo)
        Return r
    End Function

    Public Function NumeroRegistros(Optional Filtro As String = "") As Integer
        Return Db.GetQueryValue_int("SELECT COUNT(*) FROM " & Tabla & If(Filtro = "", "", " WHERE " & Marcas(Filtro)))
    End Function

    Public Function ValorCampo(Codigo As Object, Campo As String, Optional LanzarError As Boolean = False) As Object
        Dim dr = DataRow(Codigo)
        If dr Is Nothing Then
            If LanzarError Then Throw New Exception("No existe en " & Tabla & ": " & Condicion(Codigo))
            Return Nothing
        End If
        Return dr(Campo)
    End Function

    Public Function ValorCampo(Of T)(Codigo As Object, Campo As String) As T
        Dim v = ValorCampo(Codigo, Campo)
        If v Is Nothing OrElse v Is DBNull.Value Then Return Nothing
        Return CType(Convert.ChangeType(v, GetType(T), Globalization.CultureInfo.InvariantCulture), T)
    End Function

    Public Function ValorCampo_s(Codigo As Object, Campo As String, Optional LanzarError As Boolean = False) As String
        Return DataRow_.GetValue_s(ValorCampo(Codigo, Campo, LanzarError))
    End Function

    Public Function ValorCampo_int(Codigo As Object, Campo As String) As Integer
        Return DataRow_.GetValue_int(ValorCampo(Codigo, Campo))
    End Function

    Public Function ValorCampo_bool(Codigo As Object, Campo As String) As Boolean
        Return DataRow_.GetValue_bool(ValorCampo(Codigo, Campo))
    End Function

    ''' <summary>A column of the first row of the condition (SQL as given).</summary>
    Public Function ValorCampo_C(Condicion As String, Campo As String) As Object
        Dim dr = get_Registro_C(Condicion)
        If dr Is Nothing OrElse dr(Campo) Is DBNull.Value Then Return Nothing
        Return dr(Campo)
    End Function

    Public Function DimeNombre(Codigo As Object) As String
        Return ValorCampo_s(Codigo, If(CampoNombre = "", CampoCodigo, CampoNombre))
    End Function

    ''' <summary>A value for a column: the texts "NULL" and "GETDATE()" stand for those SQL values.</summary>
    Private Function ValorSql(Valor As Object) As Object
        If TypeOf Valor Is String Then
            If String.Equals(Valor, "NULL", StringComparison.OrdinalIgnoreCase) Then Return DBNull.Value
            If String.Equals(Valor, "GETDATE()", StringComparison.OrdinalIgnoreCase) Then Return Db.GetServerDateTime()
        End If
        Return If(Valor, DBNull.Value)
    End Function

    Private Function Usuario() As String
        Return If(Conexion.Usuario, "")
    End Function

    Private _columnas As DataColumnCollection

    ''' <summary>Signs the user column Columna with the user's code where the table keeps it as text and Campos don't set it.</summary>
    Private Sub Firmar(Columna As String, Campos As List(Of String), Valores As List(Of Object))
        If Columna = "" OrElse Campos.Contains(Columna, StringComparer.OrdinalIgnoreCase) Then Return
        If _columnas Is Nothing Then _columnas = Table.TableDefinition.GetSchemaTable()?.Columns
        If _columnas IsNot Nothing AndAlso _columnas.Contains(Columna) AndAlso _columnas(Columna).DataType Is GetType(String) Then Campos.Add(Columna) : Valores.Add(Usuario())
    End Sub

    ''' <summary>Adds a row (the creation date and user filled in; Ordenar: its order column too): the new row's code (a master by id: the row as stored).</summary>
    Public Function Nuevo(Campos As String(), Valores As Object(), Optional Log As Object = Nothing, Optional Ordenar As Boolean = False) As Object
        Dim def = Table.TableDefinition
        Dim c = Campos.ToList(), v = Valores.Select(AddressOf ValorSql).ToList()
        Firmar(def.CreateUserColumn, c, v)
        Dim fila = Table.InsertNewRow(c.ToArray(), v.ToArray(), True, Ordenar OrElse _campoOrden <> "" AndAlso Not c.Contains(_campoOrden, StringComparer.OrdinalIgnoreCase), False)
        If def.IdColumn <> "" Then Return fila.GetDataRow
        Return DimeCodigo(fila.GetDataRow)
    End Function

    ''' <summary>Sets the columns of the row of Codigo (its modification date and user too); False when no row was changed.</summary>
    Public Function Actualizar(Codigo As Object, Campos As String(), Valores As Object(), Optional Log As Object = Nothing, Optional ByRef Mensaje As String = "",
                               Optional SinLog As Boolean = False, Optional SinFechas As Boolean = False, Optional LanzarError As Boolean = True) As Boolean
        Try
            Dim def = Table.TableDefinition
            Dim c = Campos.ToList(), v = Valores.Select(AddressOf ValorSql).ToList()
            If Not SinFechas Then
                If def.UpdateDateColumn <> "" AndAlso Not c.Contains(def.UpdateDateColumn, StringComparer.OrdinalIgnoreCase) Then c.Add(def.UpdateDateColumn) : v.Add(Date.Now)
                Firmar(def.UpdateUserColumn, c, v)
            End If
            Dim sets = String.Join(",", c.Select(Function(x, i) x & "=@p" & i))
            Return Db.ExecuteWithParameters("UPDATE " & Tabla & " SET " & sets & " WHERE " & Condicion(Codigo), v.ToArray()) > 0
        Catch ex As Exception
            Mensaje = ex.Message
            If LanzarError Then Throw
            Return False
        End Try
    End Function

    ''' <summary>Deletes the rows of the condition (SQL as given).</summary>
    Public Overridable Function Borrar_C(CondicionUnica As String) As Boolean
        Return Db.Execute("DELETE FROM " & Tabla & " WHERE " & Marcas(CondicionUnica)) > 0
    End Function

    Public Overridable Function Borrar(Codigo As String) As Boolean
        Return Borrar_C(Condicion(Codigo))
    End Function

    ''' <summary>Deletes the row of Codigo, asking first when Preguntar.</summary>
    Public Function BorrarWin(Codigo As Object, Optional Preguntar As Boolean = True) As Boolean
        Dim texto = String.Join(",", Claves(Codigo).Select(Function(x) DataRow_.GetValue_s(x)))
        If Preguntar AndAlso MessageBox.Show("¿Borrar " & texto & "?", Titulo, MessageBoxButtons.YesNo) <> DialogResult.Yes Then Return False
        Return Borrar(texto)
    End Function

    ''' <summary>A copy of the row of Codigo under the code CodigoNuevo (its creation data new); the new row, Nothing when there was none to copy.</summary>
    Public Overridable Function Clonar(Codigo As String, CodigoNuevo As String) As Object
        Dim dr = DataRow(Codigo)
        If dr Is Nothing Then Return Nothing
        Dim def = Table.TableDefinition
        Dim nuevas = Claves(CodigoNuevo)
        Dim fijas = {def.IdColumn, def.CreateDateColumn, def.CreateUserColumn, def.UpdateDateColumn, def.UpdateUserColumn}
        Dim c As New List(Of String), v As New List(Of Object)
        For Each col As DataColumn In dr.Table.Columns
            If fijas.Contains(col.ColumnName, StringComparer.OrdinalIgnoreCase) Then Continue For
            c.Add(col.ColumnName)
            Dim k = Array.FindIndex(CamposClave, Function(x) x.Equals(col.ColumnName, StringComparison.OrdinalIgnoreCase))
            v.Add(If(k >= 0 AndAlso k < nuevas.Length, nuevas(k), dr(col)))
        Next
        Return Nuevo(c.ToArray(), v.ToArray())
    End Function

    ''' <summary>Clonar, asking for the new code when none is given.</summary>
    Public Function WinClonar(Codigo As String, Optional CodigoNuevo As String = "") As Object
        If CodigoNuevo = "" AndAlso Not SW.Util.StrInputBox("Nuevo código", CodigoNuevo) Then Return Nothing
        Return Clonar(Codigo, CodigoNuevo)
    End Function

    ''' <summary>
    ''' The code after the greatest of the rows of Condicion: its trailing number plus one, as wide as it was
    ''' ("OT-0000041" gives "OT-0000042"); "000001" when there is none.
    ''' </summary>
    Public Function NuevoCodigo(Optional Condicion As String = "", Optional Prefijo As String = "") As String
        Dim ultimo = Db.GetQueryValue_s("SELECT MAX(" & CampoCodigo & ") FROM " & Tabla & If(Condicion = "", "", " WHERE " & Marcas(Condicion)))
        If ultimo = "" Then Return Prefijo & "000001"
        Dim m = System.Text.RegularExpressions.Regex.Match(ultimo, "^(.*?)(\d+)$")
        If Not m.Success Then Return ultimo & "1"
        Dim n = m.Groups(2).Value
        Return m.Groups(1).Value & (Decimal.Parse(n) + 1).ToString().PadLeft(n.Length, "0"c)
    End Function

    ''' <summary>Numbers CampoOrden 1, 2, 3... over the rows whose first key is Valor (all the rows when it is empty), in their present order.</summary>
    Public Function AsignarOrden(Optional Valor As String = "", Optional Campo As String = "") As Boolean
        If _campoOrden = "" Then Return False
        If Campo = "" Then Campo = CampoCodigo
        Dim filtro = If(Valor = "", "", Campo & "=" & Db.ToSql(Valor))
        If CamposClave.Length = 0 Then Return Table.SetOrder(filtro)
        Dim n = 0
        For Each f As DataRow In DataTable("*", filtro, _campoOrden & "," & String.Join(",", CamposClave), False, True).Rows
            n += 1
            Db.ExecuteWithParameters("UPDATE " & Tabla & " SET " & _campoOrden & "=@p0 WHERE " & Condicion(f), n)
        Next
        Return True
    End Function

    ''' <summary>Moves the row one place up (ReducirOrden) or down (AumentarOrden) among the rows with its first key.</summary>
    Public Function ReducirOrden(Codigo As Object) As Boolean
        Return MoverOrden(Codigo, -1)
    End Function

    Public Function AumentarOrden(Codigo As Object) As Boolean
        Return MoverOrden(Codigo, 1)
    End Function

    Private Function MoverOrden(Codigo As Object, Paso As Integer) As Boolean
        Dim dr = DataRow(Codigo)
        If dr Is Nothing OrElse _campoOrden = "" Then Return False
        Dim grupo = If(CamposClave.Length > 1, CamposClave(0) & "=" & Db.ToSql(dr(CamposClave(0))), "")
        Dim filas = DataTable("*", grupo, _campoOrden & "," & String.Join(",", CamposClave), False, True).Rows.Cast(Of DataRow)().ToList()
        Dim i = filas.FindIndex(Function(f) DimeCodigo(f) = DimeCodigo(dr))
        Dim j = i + Paso
        If i < 0 OrElse j < 0 OrElse j >= filas.Count Then Return False
        Dim t = filas(i) : filas(i) = filas(j) : filas(j) = t
        For k = 0 To filas.Count - 1
            Db.ExecuteWithParameters("UPDATE " & Tabla & " SET " & _campoOrden & "=@p0 WHERE " & Condicion(filas(k)), k + 1)
        Next
        Return True
    End Function

    ''' <summary>The editor of the row of Codigo; Filtro is kept for the masters that look at it.</summary>
    Public Overridable Function WinPantallaEditar(ByRef Codigo As String, Optional Filtro As String = "") As DialogResult
        Dim fila = Table.GetRow(DataRow(Codigo))
        If fila Is Nothing Then Return DialogResult.Abort
        Return WinEditor(fila, fila, Nothing)
    End Function

    Public Function WinPantallaEditar(Codigo As Object, Filtro As String, Pestana As Integer, SoloConsulta As Boolean) As DialogResult
        Dim c = String.Join(",", Claves(Codigo).Select(Function(x) DataRow_.GetValue_s(x)))
        Return WinPantallaEditar(c, Filtro)
    End Function

    ''' <summary>
    ''' The editor of a new row, its fields filled from Filtro ("Col=value AND Col='text'"); on OK NuevoId and
    ''' CodigoNuevo are those of the row added.
    ''' </summary>
    Public Overridable Function WinPantallaNuevo(Optional ByRef NuevoId As Integer = -1, Optional ByRef CodigoNuevo As String = "", Optional Tabs() As String = Nothing,
                                                 Optional CamposTab() As String = Nothing, Optional Filtro As String = "") As DialogResult
        Dim fila As IRow = Nothing
        Dim r = WinEditor(fila, Nothing, ValoresDeFiltro(Filtro))
        If r = DialogResult.OK AndAlso fila IsNot Nothing Then
            NuevoId = fila.Id
            CodigoNuevo = If(CamposClave.Length > 0, DimeCodigo(fila.GetDataRow), fila.Id.ToString())
        End If
        Return r
    End Function

    ''' <summary>A window with the rows of Filtro to choose one: the code (the first of Campos) of the row chosen, those of the rows chosen joined by Separador (";"); "" when none is.</summary>
    Public Function WinPantallaSeleccionar(Optional Campos As String = "*", Optional Titulo As String = "", Optional Multiple As Boolean = False, Optional Filtro As String = "",
                                           Optional Orden As String = "", Optional OmitirAnulados As Boolean = False, Optional Separador As String = "") As String
        Dim sel = Seleccionar(Campos, Titulo, Multiple, Filtro, Orden)
        If sel Is Nothing OrElse sel.Rows.Count = 0 Then Return ""
        Return String.Join(If(Separador = "", ";", Separador), sel.Rows.Cast(Of DataRow)().Select(Function(r) DataRow_.GetValue_s(r(0))))
    End Function

    ''' <summary>The same for an editor: the code(s) chosen go into its text (several joined by ";"); Seleccion gets the rows chosen.</summary>
    Public Function WinPantallaSeleccionar(Editor As Control, Optional Campos As String = "{Codigo},{Nombre}", Optional Titulo As String = "", Optional Multiple As Boolean = False,
                                           Optional Filtro As String = "{OmitirAnulados}", Optional Orden As String = "{CampoCodigo}", Optional OmitirAnulados As Boolean = False,
                                           Optional ByRef Seleccion As DataTable = Nothing, Optional Separador As String = "") As DialogResult
        Dim sel = Seleccionar(Campos, Titulo, Multiple, Filtro, Orden)
        If sel Is Nothing OrElse sel.Rows.Count = 0 Then Return DialogResult.Cancel
        Seleccion = sel
        Editor.Text = String.Join(If(Separador = "", ";", Separador), sel.Rows.Cast(Of DataRow)().Select(Function(r) DataRow_.GetValue_s(r(0))))
        Return DialogResult.OK
    End Function

    ''' <summary>The code of the row chosen ("" when none is).</summary>
    Public Function WinPantallaSeleccionarCodigo(Optional Campos As String = "*", Optional Titulo As String = "", Optional Multiple As Boolean = False, Optional Filtro As String = "",
                                                 Optional Orden As String = "", Optional OmitirAnulados As Boolean = False, Optional Seleccion As DataTable = Nothing,
                                                 Optional s1 As String = "", Optional Separador As String = ";") As String
        Dim sel = Seleccionar(If(Campos = "*", "*", "{Codigo}," & Campos), Titulo, Multiple, Filtro, Orden)
        If sel Is Nothing OrElse sel.Rows.Count = 0 Then Return ""
        Return String.Join(Separador, sel.Rows.Cast(Of DataRow)().Select(Function(r) DataRow_.GetValue_s(r(CampoCodigo))))
    End Function

    Private Function Seleccionar(Campos As String, Titulo As String, Multiple As Boolean, Filtro As String, Orden As String) As DataTable
        Dim dt = DataTable(If(Campos = "", "*", Campos), Filtro, Orden, False, True)
        ' The same column named twice (as "{Codigo}," before "*" or the code itself) is read once.
        Using f As New FSeleccion(If(Titulo = "", Me.Titulo, Titulo), dt, Multiple)
            If f.ShowDialog() <> DialogResult.OK Then Return Nothing
            Return f.Seleccion
        End Using
    End Function

    ''' <summary>The entries of the application's log (table AuditLog) about the row of Codigo, newest first, in the grid.</summary>
    Public Function Log_RellenaGrid(Grid As DevExpress.XtraGrid.GridControl, Nivel As Integer, Codigo As String) As Boolean
        Grid.DataSource = Db.GetDataTableWithParameters("SELECT Fecha, Usuario, Puesto, Tabla, Accion, Texto FROM AuditLog WHERE Clave=@p0 AND Nivel>=@p1 ORDER BY Fecha DESC", Codigo, Nivel)
        Return True
    End Function

    ''' <summary>
    ''' Prints on Impresora (the default printer when empty), or previews, the document of the row of Codigo with the master's
    ''' report layout, Informes/(Nombre).repx beside the program; Documento gets the layout's name. False when the row doesn't exist.
    ''' </summary>
    Public Function WinImprimir(Codigo As String, Optional ByRef Documento As String = "", Optional VistaPrevia As Boolean = False, Optional Impresora As String = "",
                                Optional b1 As Boolean = False, Optional s1 As String = "", Optional b2 As Boolean = False, Optional s2 As String = "") As Boolean
        Dim dr = DataRow(Codigo)
        If dr Is Nothing Then Return False
        Dim datos = dr.Table.Clone()
        datos.ImportRow(dr)
        Documento = Nombre
        Dim informe As New DevExpress.XtraReports.UI.XtraReport()
        informe.LoadLayout(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Informes", Nombre & ".repx"))
        informe.DisplayName = Titulo & " " & Codigo
        informe.DataSource = datos
        If VistaPrevia Then
            informe.ShowPreviewDialog()
        Else
            Call New DevExpress.XtraReports.UI.ReportPrintTool(informe).Print(Impresora)
        End If
        Return True
    End Function

    ''' <summary>Fills a search editor with the rows of Filtro (value: the code; shown: Mostrar); ColumnasExtra are read too.</summary>
    Public Function WinRellenaCombo(Editor As SearchLookUpEdit, Optional Filtro As String = "{OmitirAnulados}", Optional Mostrar As String = "{CampoNombre}",
                                    Optional ConVacio As Boolean = False, Optional Orden As String = "", Optional ColumnasExtra As String = "", Optional Refrescar As Boolean = False) As Boolean
        Dim cols = New List(Of String) From {CampoCodigo, Marcas(Mostrar)}
        cols.AddRange(ColumnasExtra.Split({","c}, StringSplitOptions.RemoveEmptyEntries).Select(Function(x) x.Trim()))
        Editor.Properties.ValueMember = CampoCodigo
        Editor.Properties.DisplayMember = Marcas(Mostrar)
        Editor.Properties.DataSource = DataTable(String.Join(",", cols.Distinct(StringComparer.OrdinalIgnoreCase)), Filtro, Orden, False, True)
        Return True
    End Function

    ''' <summary>Fills a combo with the codes of the rows of Filtro and shows Valor (the first row when ValorDefecto is empty and SeleccionarPrimero).</summary>
    Public Function WinRellenaCombo(Combo As ComboBoxEdit, Optional ConVacio As Boolean = False, Optional Filtro As String = "{OmitirAnulados}", Optional Orden As String = "",
                                    Optional ConNombre As Boolean = False, Optional SeleccionarPrimero As Boolean = False, Optional ValorDefecto As String = "",
                                    Optional Separador As String = "", Optional Refrescar As Boolean = False) As Boolean
        Dim dt = DataTable(CampoCodigo & If(CampoNombre = "", "", "," & CampoNombre), Filtro, Orden, False, True)
        Combo.Properties.Items.Clear()
        If ConVacio Then Combo.Properties.Items.Add("")
        For Each r As DataRow In dt.Rows
            Combo.Properties.Items.Add(DataRow_.GetValue_s(r(0)) & If(ConNombre AndAlso CampoNombre <> "", If(Separador = "", " ", Separador) & DataRow_.GetValue_s(r(1)), ""))
        Next
        If ValorDefecto <> "" Then
            Combo.EditValue = ValorDefecto
        ElseIf SeleccionarPrimero AndAlso Combo.Properties.Items.Count > 0 Then
            Combo.SelectedIndex = 0
        End If
        Return True
    End Function

End Class

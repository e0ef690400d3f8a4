Imports System.Globalization
Imports VALRITO.Data
Imports VALRITO.Types

''' <summary>
''' The older database object of the maker's libraries, on a VALRITO connection: queries by text
''' with the quoting helpers of SQL, and inserts that take their values as parameters.
''' </summary>
Public Class __DB

    Public Enum TiposConexion
        SqlServer
        Oracle
    End Enum

    Public Sub New(Db As IDb, Optional Tipo As TiposConexion = TiposConexion.SqlServer)
        Me.Db = Db
        TipoConexion = Tipo
        SQL = New __SQL()
    End Sub

    Public ReadOnly Property Db As IDb
    Public ReadOnly Property TipoConexion As TiposConexion
    Public ReadOnly Property SQL As __SQL

    Public ReadOnly Property ConnectionString As String
        Get
            Return Db.ConnectionString
        End Get
    End Property

    Public Function DataTable(Sql As String, Optional Parametros As Object = Nothing, Optional NombreTabla As String = "Table", Optional LanzarError As Boolean = True) As DataTable
        Return Db.GetDataTable(Sql, NombreTabla)
    End Function

    ''' <summary>The first row of the query, Nothing when it has none.</summary>
    Public Function DimeDataRow(Sql As String) As DataRow
        Return Db.GetDataRow(Sql)
    End Function

    ''' <summary>The first value of the query as text ("" when there is no row or it is NULL).</summary>
    Public Function DimeValorCampo(Sql As String) As String
        Return DataRow_.GetValue_s(DimeDataRow(Sql)?(0))
    End Function

    ''' <summary>The values of the first row of the query, Nothing when it has none.</summary>
    Public Function DimeValorCampos(Sql As String) As Object()
        Return DimeDataRow(Sql)?.ItemArray
    End Function

    ''' <summary>Runs the statement; the rows it touched, or -1 on an error when LanzarError is False.</summary>
    Public Function EjecutarSql(Sql As String, Optional LanzarError As Boolean = True) As Integer
        Return Db.Execute(Sql, LanzarError)
    End Function

    ''' <summary>Inserts one row, the values going in as parameters; the text "GETDATE()" is the server's time.</summary>
    Public Function NuevoRegistro(Tabla As String, Campos As String(), Valores As Object(), Optional CampoId As String = "", Optional Log As Object = Nothing) As Boolean
        Dim valoresSql As New List(Of String), parametros As New List(Of Object)
        For Each v In Valores
            If TypeOf v Is String AndAlso String.Equals(v, "GETDATE()", StringComparison.OrdinalIgnoreCase) Then
                valoresSql.Add("GETDATE()")
            Else
                valoresSql.Add("@p" & parametros.Count)
                parametros.Add(If(v, DBNull.Value))
            End If
        Next
        Return Db.ExecuteWithParameters("INSERT INTO " & Tabla & " (" & String.Join(",", Campos) & ") VALUES (" & String.Join(",", valoresSql) & ")", parametros.ToArray()) > 0
    End Function

    Public Function A_Boolean(Valor As Object) As Boolean
        Return DataRow_.GetValue_bool(Valor)
    End Function

    Public Function A_Integer(Valor As Object) As Integer
        Return __A_Integer(Valor)
    End Function

    Public Function A_Double(Valor As Object) As Double
        Return __A_Double(Valor)
    End Function

    Public Function A_Decimal(Valor As Object) As Decimal
        Return __A_Decimal(Valor)
    End Function

    Public Sub CV_Incrementar(ByRef Campos As String(), ByRef Valores As Object(), Campo As String, Valor As Object)
        __CV_Incrementar(Campos, Valores, Campo, Valor)
    End Sub

    Public Shared Function __A_Integer(Valor As Object) As Integer
        Return DataRow_.GetValue_int(Valor)
    End Function

    Public Shared Function __A_Double(Valor As Object) As Double
        Return DataRow_.GetValue_Double(Valor)
    End Function

    Public Shared Function __A_Decimal(Valor As Object) As Decimal
        Return DataRow_.GetValue_decimal(Valor)
    End Function

    ''' <summary>
    ''' Adds Campo with Valor to the lists of fields and values (a field already there gets the new value;
    ''' Posicion >= 0 puts a new one at that place).
    ''' </summary>
    Public Shared Sub __CV_Incrementar(ByRef Campos As String(), ByRef Valores As Object(), Campo As String, Valor As Object,
                                       Optional Posicion As Integer = -1, Optional Log As Object = Nothing, Optional SoloSiNoExiste As Boolean = False)
        Dim c = If(Campos, New String() {}).ToList()
        Dim v = If(Valores, New Object() {}).ToList()
        Dim i = c.FindIndex(Function(x) String.Equals(x, Campo, StringComparison.OrdinalIgnoreCase))
        If i >= 0 Then
            If Not SoloSiNoExiste Then v(i) = Valor
        ElseIf Posicion >= 0 AndAlso Posicion <= c.Count Then
            c.Insert(Posicion, Campo)
            v.Insert(Posicion, Valor)
        Else
            c.Add(Campo)
            v.Add(Valor)
        End If
        Campos = c.ToArray()
        Valores = v.ToArray()
    End Sub

    ''' <summary>
    ''' A window listing the rows of Sql to pick one (double click or Enter); the value of column Columna
    ''' (1-based) of the row chosen, "" when none is.
    ''' </summary>
    Public Shared Function __WPantalla_Seleccion(Db As IDb, Sql As String, Optional Titulo As String = "", Optional Ancho As Integer = 0, Optional Alto As Integer = 0,
                                                 Optional Filtro As String = "", Optional Columna As Integer = 1) As String
        Dim dt = Db.GetDataTable(Sql)
        Using f As New Windows.Forms.Form With {.Text = If(Titulo = "", "Seleccione", Titulo), .Width = If(Ancho > 0, Ancho, 700), .Height = If(Alto > 0, Alto, 450),
                                               .StartPosition = Windows.Forms.FormStartPosition.CenterParent}
            Dim g As New Windows.Forms.DataGridView With {.Name = "GridSeleccion", .Dock = Windows.Forms.DockStyle.Fill, .DataSource = dt, .ReadOnly = True,
                .AllowUserToAddRows = False, .SelectionMode = Windows.Forms.DataGridViewSelectionMode.FullRowSelect, .MultiSelect = False}
            Dim elegida As DataRow = Nothing
            Dim elegir = Sub()
                             If g.CurrentRow IsNot Nothing Then elegida = CType(g.CurrentRow.DataBoundItem, DataRowView).Row
                             f.DialogResult = Windows.Forms.DialogResult.OK
                         End Sub
            AddHandler g.CellDoubleClick, Sub() elegir()
            AddHandler g.KeyDown, Sub(s, e) If e.KeyCode = Windows.Forms.Keys.Enter Then e.Handled = True : elegir()
            f.Controls.Add(g)
            If f.ShowDialog() <> Windows.Forms.DialogResult.OK OrElse elegida Is Nothing Then Return ""
            Return DataRow_.GetValue_s(elegida(Math.Max(0, Columna - 1)))
        End Using
    End Function

    ''' <summary>SQL text of values: quoted text, dates, numbers, and condition fragments that start with " AND ".</summary>
    Public Class __SQL

        Public Function PonComillas(Texto As String) As String
            Return "'" & If(Texto, "").Replace("'", "''") & "'"
        End Function

        ''' <summary>A date as a SQL literal (ISO), with its time when ConHora, else the day only.</summary>
        Public Function A_Fecha(Fecha As Date, Optional ConHora As Boolean = False) As String
            Return "'" & If(ConHora, Fecha.ToString("yyyy-MM-ddTHH:mm:ss", CultureInfo.InvariantCulture), Fecha.ToString("yyyy-MM-dd", CultureInfo.InvariantCulture)) & "'"
        End Function

        Public Function A_Numero(Numero As Double) As String
            Return Numero.ToString(CultureInfo.InvariantCulture)
        End Function

        ''' <summary>" AND Campo&gt;=Desde AND Campo&lt;Hasta+1 day" for the dates given as text; an empty or unreadable one adds no bound.</summary>
        Public Function CondicionFechas(Campo As String, Desde As String, Hasta As String, Optional DiasCompletos As Boolean = True) As String
            Dim r = ""
            If IsDate(Desde) Then r &= " AND " & Campo & ">=" & A_Fecha(CDate(Desde).Date)
            If IsDate(Hasta) Then r &= " AND " & Campo & "<" & A_Fecha(CDate(Hasta).Date.AddDays(If(DiasCompletos, 1, 0)))
            Return r
        End Function

        ''' <summary>
        ''' " AND (Alias.Campo='a' OR Alias.Campo='b')" for the values of Texto split at Separador
        ''' (Like: LIKE each value; Negado: none of them); "" when Texto holds none.
        ''' </summary>
        Public Function DimeFiltroSucesivo(Alias_ As String, Campo As String, Texto As String, Optional [Like] As Boolean = False,
                                           Optional Negado As Boolean = False, Optional Separador As String = ";") As String
            Dim col = If(Alias_ = "", Campo, Alias_ & "." & Campo)
            Dim partes = If(Texto, "").Split({Separador}, StringSplitOptions.RemoveEmptyEntries).Select(Function(v) v.Trim()).Where(Function(v) v <> "").
                Select(Function(v) col & If([Like], " LIKE ", "=") & PonComillas(v)).ToArray()
            If partes.Length = 0 Then Return ""
            Return " AND " & If(Negado, "NOT ", "") & "(" & String.Join(" OR ", partes) & ")"
        End Function

    End Class

End Class

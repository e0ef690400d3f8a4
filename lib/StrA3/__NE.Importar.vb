Imports DorriTix
Imports StrExtensiones

''' <summary>
''' The imports of the ribbon: the files of the mailbox (the folder of the setting CarpetaBuzon), each a text file
''' Nombre.csv whose first line names a3ERP's fields and whose other lines hold their values, between ";" (numbers and
''' dates as the machine writes them): customers (Clientes.csv), suppliers (Proveedores.csv) and articles (Articulos.csv)
''' into their masters; journal entries (Asientos.csv), cartera (Cartera.csv) and purchase invoices (Facturas.csv) shown in
''' a window first; and the dispatch reader.
''' </summary>
Partial Public Class __NE

    Private ReadOnly Property CarpetaBuzon As String
        Get
            Return IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, My.Settings.CarpetaBuzon)
        End Get
    End Property

    ''' <summary>The rows of the mailbox's file Nombre.csv, its columns named as its first line; Nothing when it isn't there.</summary>
    Private Function LeerBuzon(Nombre As String) As DataTable
        Dim archivo = IO.Path.Combine(CarpetaBuzon, Nombre & ".csv")
        If Not IO.File.Exists(archivo) Then Return Nothing
        Dim lineas = IO.File.ReadAllLines(archivo).Where(Function(l) l.Trim() <> "").ToList()
        Dim t As New DataTable(Nombre)
        For Each c In lineas(0).Split(";"c)
            t.Columns.Add(c.Trim().ToUpperInvariant())
        Next
        For Each l In lineas.Skip(1)
            t.Rows.Add(l.Split(";"c).Select(Function(v) v.Trim()).Take(t.Columns.Count).ToArray())
        Next
        Return t
    End Function

    ''' <summary>The value of the column in the row, as text ("" when the file has no such column).</summary>
    Private Shared Function Valor(Fila As DataRow, Columna As String) As String
        Return If(Fila.Table.Columns.Contains(Columna), A_Texto_O(Fila(Columna)).Trim(), "")
    End Function

#Region "Maestros"

    ''' <summary>The suppliers (EsProveedor) or customers of the mailbox: new ones created; existing ones overwritten, but when SoloNuevos.</summary>
    Public Sub ImportarBuzonTerceros(EsProveedor As Boolean, SoloNuevos As Boolean)
        Dim t = LeerBuzon(If(EsProveedor, "Proveedores", "Clientes"))
        If t Is Nothing Then Return
        Dim m = StrNax.StrActiveX.GetTercero(EsProveedor)
        ImportarMaestro(t, m, SoloNuevos, Sub(c, campos, valores) m.ActualizarTercero(c, campos, valores))
        m.ActualizarCache()
    End Sub

    Public Sub ImportarBuzonArticulos(SoloNuevos As Boolean)
        Dim t = LeerBuzon("Articulos")
        If t Is Nothing Then Return
        Dim m = StrNax.StrActiveX.Articulo
        ImportarMaestro(t, m, SoloNuevos, Sub(c, campos, valores) m.Actualizar({c}, campos, valores))
    End Sub

    Private Shared Sub ImportarMaestro(t As DataTable, m As __Maestro, SoloNuevos As Boolean, Actualizar As Action(Of String, String(), Object()))
        Dim campos = t.Columns.Cast(Of DataColumn)().Select(Function(c) c.ColumnName).ToArray()
        For Each r As DataRow In t.Rows
            Dim codigo = Valor(r, m.CamposClave(0))
            If Not m.BuscarRegistro({codigo}, True) Then
                m.NuevoRegistro(campos, r.ItemArray, True)
            ElseIf Not SoloNuevos Then
                Actualizar(codigo, campos.ToArray(), r.ItemArray)
            End If
        Next
        m.Acabar()
    End Sub

#End Region

#Region "Pantallas de importación"

    ''' <summary>
    ''' The journal entries of the mailbox (NUMAPUNTE;FECHA;CUENTA;DESCAPU;DEBE;HABER, DESCCUE optional), each under a new
    ''' number of the company. An account that doesn't exist is created when it starts with PrefijoNuevasCuentas.
    ''' </summary>
    Public Sub WinPantallaImportarAsientos(PrefijoNuevasCuentas As String)
        PantallaImportar("Asientos", Function(t) ImportarAsientos(t, PrefijoNuevasCuentas))
    End Sub

    ''' <summary>The due items of the mailbox (CODPRO or CODCLI;FECHA;IMPORTE, and IDFACC or IDFACV when they belong to an invoice).</summary>
    Public Sub WinPantallaImportarCartera()
        PantallaImportar("Cartera", Function(t) $"{Insertar("CARTERA", t)} vencimientos importados")
    End Sub

    ''' <summary>The purchase invoices of the mailbox, a line a row (see ImportarDocumentos).</summary>
    Public Sub WinPantallaImportarFacturas()
        PantallaImportar("Facturas", Function(t) $"{ImportarDocumentos(t, "FC")} facturas importadas")
    End Sub

    ''' <summary>Shows the rows of the mailbox's file; "Importar" imports them and says how it went.</summary>
    Private Sub PantallaImportar(Archivo As String, Importar As Func(Of DataTable, String))
        Dim t = LeerBuzon(Archivo)
        If t Is Nothing Then Throw New Exception($"No hay {Archivo}.csv en el buzón {CarpetaBuzon}")
        Using f As New Form With {.Text = "Importar " & Archivo & " del buzón", .Size = New Size(800, 500), .StartPosition = FormStartPosition.CenterParent}
            Dim b As New Button With {.Name = "BImportar", .Text = "Importar", .Dock = DockStyle.Bottom}
            AddHandler b.Click, Sub()
                                    Try
                                        MsgBox(Importar(t), MsgBoxStyle.Information)
                                        f.DialogResult = DialogResult.OK
                                    Catch ex As Exception
                                        MsgBox(ex.Message, MsgBoxStyle.Exclamation)
                                    End Try
                                End Sub
            f.Controls.AddRange({New DataGridView With {.Name = "GridBuzon", .Dock = DockStyle.Fill, .DataSource = t, .ReadOnly = True, .AllowUserToAddRows = False}, b})
            f.ShowDialog()
        End Using
    End Sub

    Private Function ImportarAsientos(t As DataTable, Prefijo As String) As String
        Dim db = DbEmpresa
        Dim asientos = t.Rows.Cast(Of DataRow)().GroupBy(Function(r) Valor(r, "NUMAPUNTE")).ToList()
        db.TransactionBegin()
        Try
            For Each a In asientos
                Dim debe = a.Sum(Function(r) Valor(r, "DEBE").A_Decimal()), haber = a.Sum(Function(r) Valor(r, "HABER").A_Decimal())
                If debe <> haber Then Throw New Exception($"El asiento {a.Key} no cuadra: debe {debe:N2}, haber {haber:N2}")
                Dim numero = db.GetValue_int(db.GetQueryValueWithParameters("SELECT COALESCE(MAX(NUMAPUNTE), 0) + 1 FROM APUNTES"))
                For Each r In a
                    Dim cuenta = Valor(r, "CUENTA")
                    If Not StrNax.CuentaExiste(cuenta) Then
                        If Prefijo = "" OrElse Not cuenta.StartsWith(Prefijo) Then Throw New Exception($"La cuenta {cuenta} no existe")
                        db.ExecuteWithParameters("INSERT INTO CUENTAS (CUENTA, DESCCUE) VALUES (@p0, @p1)", cuenta, Valor(r, "DESCCUE"))
                    End If
                    db.ExecuteWithParameters("INSERT INTO APUNTES (NUMAPUNTE, FECHA, CUENTA, DESCAPU, DEBE, HABER) VALUES (@p0, @p1, @p2, @p3, @p4, @p5)",
                                             numero, CDate(Valor(r, "FECHA")), cuenta, Valor(r, "DESCAPU"), Valor(r, "DEBE").A_Decimal(), Valor(r, "HABER").A_Decimal())
                Next
            Next
            db.TransactionCommit()
        Catch
            db.TransactionRollback()
            Throw
        End Try
        Return $"{asientos.Count} asientos importados"
    End Function

    ''' <summary>The rows into the company's table, in those of their columns that the table has; how many.</summary>
    Private Function Insertar(Tabla As String, t As DataTable) As Integer
        Dim columnas = DbEmpresa.GetDataTable("SELECT * FROM " & Tabla & " WHERE 1 = 0").Columns
        Dim campos = t.Columns.Cast(Of DataColumn)().Where(Function(c) columnas.Contains(c.ColumnName)).Select(Function(c) columnas(c.ColumnName)).ToList()
        Dim sql = $"INSERT INTO {Tabla} ({String.Join(", ", campos.Select(Function(c) c.ColumnName))}) VALUES ({String.Join(", ", campos.Select(Function(c, i) "@p" & i))})"
        For Each r As DataRow In t.Rows
            DbEmpresa.ExecuteWithParameters(sql, campos.Select(Function(c) If(Valor(r, c.ColumnName) = "", DBNull.Value,
                                                                              Convert.ChangeType(Valor(r, c.ColumnName), c.DataType, Globalization.CultureInfo.CurrentCulture))).ToArray())
        Next
        Return t.Rows.Count
    End Function

#End Region

    ''' <summary>
    ''' Posts the purchase documents of the rows, a line a row: TIPODOC (FC, AC or OC; TipoDoc when the column is not there),
    ''' FECHA, REFERENCIA, CODPRO, CODART, CUENTA, UNIDADES, PRECIO, DESC1 to DESC4, TIPIVA, and TOTAL, the document's total
    ''' that its lines must add up to (not checked when not given). The rows of one supplier and reference make one
    ''' document. How many documents were posted.
    ''' </summary>
    Public Function ImportarDocumentos(Tabla As DataTable, TipoDoc As String) As Integer
        Dim documentos = Tabla.Rows.Cast(Of DataRow)().GroupBy(Function(r) (Valor(r, "CODPRO"), Valor(r, "REFERENCIA"))).ToList()
        For Each d In documentos
            Dim l = d.ToList(), r = l(0)
            Dim n = l.Count
            Dim numero = Function(c As String) New Double() {0}.Concat(l.Select(Function(x) Valor(x, c).A_Double())).ToArray()
            Dim texto = Function(c As String) New String() {""}.Concat(l.Select(Function(x) Valor(x, c))).ToArray()
            Dim tipo = If(Valor(r, "TIPODOC") = "", TipoDoc, Valor(r, "TIPODOC"))
            Dim total = Valor(r, "TOTAL")
            Dim id As Long, interno, num As Integer, serie As String = "", totalDoc As Double
            Procesar("-", tipo, Valor(r, "FECHA"), d.Key.Item2, d.Key.Item1, total.A_Double(), n, texto("CODART"), texto("CUENTA"), numero("UNIDADES"), numero("PRECIO"),
                     numero("DESC1"), numero("DESC2"), numero("DESC3"), numero("DESC4"), texto("TIPIVA"), "", "", "", "", False, Nothing, Nothing,
                     id, interno, serie, num, totalDoc, If(total = "", Double.MaxValue, 0))
        Next
        Return documentos.Count
    End Function

    ''' <summary>
    ''' The dispatch reader: a delivery note of sale read (its reference or its number) shows its customer and the lines
    ''' to ship.
    ''' </summary>
    Public Sub WinPantallaExpedicion()
        Using f As New Form With {.Text = "Lector de expediciones", .Size = New Size(700, 450), .StartPosition = FormStartPosition.CenterParent}
            Dim lectura As New TextBox With {.Name = "TLectura", .Dock = DockStyle.Top}
            Dim albaran As New Label With {.Name = "LAlbaran", .Dock = DockStyle.Top, .Height = 24}
            Dim lineas As New DataGridView With {.Name = "GridLineas", .Dock = DockStyle.Fill, .ReadOnly = True, .AllowUserToAddRows = False}
            AddHandler lectura.KeyDown, Sub(s, e)
                                            If e.KeyCode <> Keys.Enter Then Return
                                            e.SuppressKeyPress = True
                                            Dim c = DbEmpresa.GetDataTableWithParameters("SELECT IDALBV, SERIE, NUMDOC, CODCLI, NOMCLI FROM CABEALBV WHERE REFERENCIA = @p0 OR CAST(NUMDOC AS varchar(20)) = @p0", lectura.Text.Trim())
                                            If c.Rows.Count = 0 Then
                                                albaran.Text = "No existe el albarán " & lectura.Text
                                                lineas.DataSource = Nothing
                                            Else
                                                Dim h = c.Rows(0)
                                                albaran.Text = $"Albarán {h("SERIE")}/{h("NUMDOC")} - {h("CODCLI").ToString().Trim()} {h("NOMCLI")}"
                                                lineas.DataSource = DbEmpresa.GetDataTableWithParameters("SELECT CODART, DESCLIN, UNIDADES FROM LINEALBA WHERE IDALBV = @p0 ORDER BY NUMLINALB", h("IDALBV"))
                                            End If
                                            lectura.SelectAll()
                                        End Sub
            f.Controls.AddRange({lineas, albaran, lectura})
            f.ShowDialog()
        End Using
    End Sub

End Class

Imports DocumentFormat.OpenXml.Packaging
Imports DocumentFormat.OpenXml.Spreadsheet

''' <summary>A spreadsheet viewer: the sheets of an Excel workbook (.xlsx), one tab each, their cells in a grid.</summary>
Public Class FrmMain
    Inherits Form

    Friend ReadOnly TabHojas As New TabControl With {.Name = "TabHojas", .Dock = DockStyle.Fill}
    Friend WithEvents BAbrir As New ToolStripButton("Abrir...") With {.Name = "BAbrir"}

    ''' <summary>Archivo: the workbook to show at once (its path), or Nothing.</summary>
    Public Sub New(Archivo As Object)
        Text = "Excelerator"
        Size = New Size(900, 600)
        Controls.Add(TabHojas)
        Controls.Add(New ToolStrip(BAbrir))
        If TypeOf Archivo Is String Then Abrir(CStr(Archivo))
    End Sub

    Private Sub BAbrir_Click(sender As Object, e As EventArgs) Handles BAbrir.Click
        Using d As New OpenFileDialog With {.Filter = "Libros de Excel (*.xlsx)|*.xlsx"}
            If d.ShowDialog() = DialogResult.OK Then Abrir(d.FileName)
        End Using
    End Sub

    ''' <summary>Shows the sheets of the workbook; the window's title names it.</summary>
    Public Sub Abrir(Archivo As String)
        TabHojas.TabPages.Clear()
        For Each tabla In LeerLibro(Archivo)
            Dim pagina As New TabPage(tabla.TableName)
            pagina.Controls.Add(New DataGridView With {.Dock = DockStyle.Fill, .DataSource = tabla, .ReadOnly = True, .AllowUserToAddRows = False})
            TabHojas.TabPages.Add(pagina)
        Next
        Text = "Excelerator - " & IO.Path.GetFileName(Archivo)
    End Sub

    ''' <summary>The sheets of the workbook (.xlsx), a table each named as the sheet, its columns named by their letters, its values as text.</summary>
    Public Shared Function LeerLibro(Archivo As String) As List(Of DataTable)
        Dim hojas As New List(Of DataTable)
        Using libro = SpreadsheetDocument.Open(Archivo, False)
            Dim textos = libro.WorkbookPart.SharedStringTablePart?.SharedStringTable.Elements(Of SharedStringItem)().Select(Function(s) s.InnerText).ToArray()
            For Each hoja In libro.WorkbookPart.Workbook.Descendants(Of Sheet)()
                Dim datos = CType(libro.WorkbookPart.GetPartById(hoja.Id), WorksheetPart).Worksheet
                Dim tabla As New DataTable(hoja.Name)
                For Each fila In datos.Descendants(Of Row)()
                    Dim r = tabla.NewRow()
                    For Each celda In fila.Elements(Of Cell)()
                        Dim col = Columna(celda.CellReference)
                        While tabla.Columns.Count <= col
                            tabla.Columns.Add(Letras(tabla.Columns.Count))
                        End While
                        Dim v = If(celda.CellValue?.Text, celda.InnerText)
                        If celda.DataType IsNot Nothing AndAlso celda.DataType.Value = CellValues.SharedString Then v = textos(CInt(v))
                        ' A number is kept in the workbook as the invariant culture writes it: it is shown as the machine writes it.
                        Dim n As Double
                        If celda.DataType Is Nothing AndAlso Double.TryParse(v, Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture, n) Then v = n.ToString()
                        r(col) = v
                    Next
                    tabla.Rows.Add(r)
                Next
                hojas.Add(tabla)
            Next
        End Using
        Return hojas
    End Function

    ''' <summary>The letters of a column (0 is A, 26 is AA).</summary>
    Private Shared Function Letras(Columna As Integer) As String
        Dim s = ""
        Columna += 1
        While Columna > 0
            Columna -= 1
            s = ChrW(AscW("A"c) + Columna Mod 26) & s
            Columna \= 26
        End While
        Return s
    End Function

    ''' <summary>The column of a cell reference ("C7" is 2).</summary>
    Private Shared Function Columna(Referencia As String) As Integer
        Dim n = 0
        For Each c In Referencia.TakeWhile(Function(x) Char.IsLetter(x))
            n = n * 26 + (AscW(Char.ToUpper(c)) - AscW("A"c) + 1)
        Next
        Return n - 1
    End Function

End Class

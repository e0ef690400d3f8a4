Imports StrA3

''' <summary>
''' The import of purchase documents from an Excel workbook (.xlsx): the first sheet, its first row naming the columns
''' (TIPODOC, FECHA, REFERENCIA, CODPRO, CODART, CUENTA, UNIDADES, PRECIO, DESC1 to DESC4, TIPIVA, TOTAL; see
''' __NE.ImportarDocumentos), a line of a document a row. "Importar" posts them to a3ERP.
''' </summary>
Public Class FImportarDocsExcel
    Inherits Form

    Private ReadOnly _nxe As __NE
    Friend WithEvents BAbrir As New ToolStripButton("Abrir...") With {.Name = "BAbrir"}
    Friend WithEvents BImportar As New ToolStripButton("Importar") With {.Name = "BImportar", .Enabled = False}
    Friend ReadOnly GridDocs As New DataGridView With {.Name = "GridDocs", .Dock = DockStyle.Fill, .ReadOnly = True, .AllowUserToAddRows = False}

    Public Sub New(nxe As __NE)
        _nxe = nxe
        Text = "Importar documentos de Excel"
        Size = New Size(900, 500)
        Controls.Add(GridDocs)
        Controls.Add(New ToolStrip(BAbrir, BImportar))
    End Sub

    Private Sub BAbrir_Click(sender As Object, e As EventArgs) Handles BAbrir.Click
        Using d As New OpenFileDialog With {.Filter = "Libros de Excel (*.xlsx)|*.xlsx"}
            If d.ShowDialog() = DialogResult.OK Then Abrir(d.FileName)
        End Using
    End Sub

    ''' <summary>Shows the documents of the workbook's first sheet.</summary>
    Public Sub Abrir(Archivo As String)
        Dim hoja = StrExcelerator.FrmMain.LeerLibro(Archivo)(0)
        Dim t As New DataTable(hoja.TableName)
        For Each c As DataColumn In hoja.Columns
            t.Columns.Add(Convert.ToString(hoja.Rows(0)(c)).Trim().ToUpperInvariant())
        Next
        For Each r In hoja.Rows.Cast(Of DataRow)().Skip(1)
            t.Rows.Add(r.ItemArray)
            ' Excel keeps a date as its number of days.
            Dim dias As Double
            If t.Columns.Contains("FECHA") AndAlso Double.TryParse(Convert.ToString(t.Rows(t.Rows.Count - 1)("FECHA")), dias) Then t.Rows(t.Rows.Count - 1)("FECHA") = Date.FromOADate(dias).ToShortDateString()
        Next
        GridDocs.DataSource = t
        BImportar.Enabled = t.Rows.Count > 0
        Text = "Importar documentos de Excel - " & IO.Path.GetFileName(Archivo)
    End Sub

    Private Sub BImportar_Click(sender As Object, e As EventArgs) Handles BImportar.Click
        Try
            Dim n = _nxe.ImportarDocumentos(CType(GridDocs.DataSource, DataTable), "FC")
            BImportar.Enabled = False
            SW.Util.DarMensaje($"{n} documentos importados")
        Catch ex As Exception
            SW.Util.MostrarError(ex, "")
        End Try
    End Sub

End Class

Partial Public Module Datos

    ''' <summary>
    ''' The rows of the table as text: columns between SeparadorColumnas, rows between SeparadorFilas (the column names
    ''' first when Cabeceras; each value between quotes when Comillas). A separator found in a value is written as its
    ''' stand-in (SustitutoColumnas, SustitutoFilas), so that the text splits back into the same cells.
    ''' </summary>
    Public Function A_Texto(Tabla As DataTable, Cabeceras As Boolean, SeparadorColumnas As String, SeparadorFilas As String, Comillas As Boolean,
                            SustitutoColumnas As String, SustitutoFilas As String) As String
        Dim valor = Function(v As Object)
                        Dim t = A_Texto(v).Replace(SeparadorColumnas, SustitutoColumnas).Replace(SeparadorFilas, SustitutoFilas)
                        Return If(Comillas, """" & t & """", t)
                    End Function
        Dim filas = Tabla.Rows.Cast(Of DataRow)().Select(Function(r) String.Join(SeparadorColumnas, r.ItemArray.Select(valor))).ToList()
        If Cabeceras Then filas.Insert(0, String.Join(SeparadorColumnas, Tabla.Columns.Cast(Of DataColumn)().Select(Function(c) valor(c.ColumnName))))
        Return String.Join(SeparadorFilas, filas)
    End Function

End Module

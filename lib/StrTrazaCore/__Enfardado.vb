Imports VALRITO.Data
Imports VALRITO.Types

' The wrapping line: the pallets weighed on its scale and whether their label is put on by hand.
Partial Public Class __Core
    Partial Public Class __Empresa

        Partial Public Class __ProduccionElementos

            ''' <summary>The net weight of the element (gross less tare); False when it does not exist.</summary>
            Public Function DimePesoNeto(Id As String, ByRef Peso As Double, Optional n1 As Integer = 0, Optional n2 As Integer = 0, Optional n3 As Integer = 0,
                                         Optional n4 As Integer = 0, Optional x As Object = Nothing) As Boolean
                Dim r = DataRow(Id)
                If r Is Nothing Then Return False
                Peso = DataRow_.GetValue_double(r("PESO_BRUTO")) - DataRow_.GetValue_double(r("TARA"))
                Return True
            End Function

            ''' <summary>Whether the pallet of these elements (their IDs in the first column) is labelled by hand.</summary>
            Public Function EnfardadoSacarEtiquetaManual(Ids As DataTable) As Boolean
                Return EnfardadoSacarEtiquetaManual(SL.Datos.A_Array(Ids))
            End Function

            ''' <summary>Whether the pallet of these elements is labelled by hand: when it holds several articles, or not a full pallet of its one.</summary>
            Public Function EnfardadoSacarEtiquetaManual(Ids As String()) As Boolean
                If Ids Is Nothing OrElse Ids.Length = 0 Then Return False
                Dim dt = Db.GetDataTableWithParameters("SELECT COD_ARTICULO, SUM(NumCajas) FROM " & Tabla & " WHERE ID IN (" &
                                                       String.Join(",", Ids.Select(Function(x, i) "@p" & i)) & ") GROUP BY COD_ARTICULO", Ids.Cast(Of Object)().ToArray())
                If dt.Rows.Count <> 1 Then Return dt.Rows.Count > 1
                Return EnfardadoSacarEtiquetaManual(DataRow_.GetValue_s(dt.Rows(0)(0)), DataRow_.GetValue_int(dt.Rows(0)(1)))
            End Function

        End Class

        Partial Public Class __ProduccionAgrupaciones

            ''' <summary>
            ''' Gives the pallet of these elements (their IDs in the first column) its gross weight on the scale, shared among
            ''' them by their boxes (the last one takes what rounding leaves). False when one of them does not exist or is not
            ''' in the store.
            ''' </summary>
            Public Function AsignarPesoBrutoPaletConVariosIds(Ids As DataTable, Peso As Decimal, b As Boolean) As Boolean
                Dim elementos = _core.Empresa.ProduccionElementos
                Dim filas = SL.Datos.A_Array(Ids).Select(Function(id) elementos.DataRow(id)).ToArray()
                If filas.Length = 0 OrElse filas.Any(Function(r) r Is Nothing OrElse DataRow_.GetValue_s(r("DESTINO")) <> __ProduccionElementos.EnumDestinos.Almacen.ToString()) Then Return False
                Dim cajas = filas.Select(Function(r) Math.Max(0, DataRow_.GetValue_int(r("NumCajas")))).ToArray()
                Dim total = cajas.Sum(), resto = Peso
                For i = 0 To filas.Length - 1
                    Dim parte = If(i = filas.Length - 1, resto, Math.Round(Peso * If(total = 0, 1D / filas.Length, CDec(cajas(i)) / total), 3))
                    resto -= parte
                    Dim id = DataRow_.GetValue_s(filas(i)("ID"))
                    If Not elementos.ActualizarPesoBruto(id, parte) Then Return False
                    _core.InsertNewAuditLog(elementos.Tabla, id, "Pesar", 10, "Peso bruto del palet " & Format(Peso, _core.WeightFormat) & " kg: " & Format(parte, _core.WeightFormat) & " kg")
                Next
                Return True
            End Function

        End Class

    End Class
End Class

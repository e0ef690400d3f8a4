Imports DevExpress.XtraEditors
Imports VALRITO.Data

Namespace DataForms

    ''' <summary>
    ''' The new/edit dialog of a master: one editor per column of the table (named as the column; a check for bit columns),
    ''' but the id and the create/update columns, which the data layer fills. OK writes the row through the table.
    ''' </summary>
    Public Class FMaestroEditar
        Inherits XtraForm

        Private ReadOnly _maestro As __Maestro
        Private ReadOnly _editores As New List(Of BaseEdit)
        Private ReadOnly _columnas As DataColumnCollection

        ''' <summary>The row added or saved once the dialog ends with OK.</summary>
        Public Property Fila As IRow

        ''' <summary>Fila: the row to edit (Nothing: a new one); Valores: the fields of a new row filled beforehand.</summary>
        Public Sub New(Maestro As __Maestro, Fila As IRow, Valores As Dictionary(Of String, Object))
            _maestro = Maestro
            Me.Fila = Fila
            Dim def = Maestro.Table.TableDefinition
            Text = If(Fila Is Nothing, "Nuevo - ", "Editar - ") & def.TableName
            _columnas = If(Fila?.GetDataRow?.Table, def.GetSchemaTable()).Columns
            Dim fijas = {def.IdColumn, def.CreateDateColumn, def.CreateUserColumn, def.UpdateDateColumn, def.UpdateUserColumn}
            Dim panel As New TableLayoutPanel With {.Dock = DockStyle.Top, .AutoSize = True, .ColumnCount = 2, .Padding = New Padding(8)}
            panel.ColumnStyles.Add(New ColumnStyle(SizeType.Absolute, 160))
            panel.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 100))
            For Each c As DataColumn In _columnas
                If fijas.Contains(c.ColumnName, StringComparer.OrdinalIgnoreCase) Then Continue For
                Dim e As BaseEdit = If(c.DataType Is GetType(Boolean), New CheckEdit(), New TextEdit())
                e.Name = c.ColumnName
                e.Dock = DockStyle.Fill
                Dim v As Object = Nothing
                If Fila IsNot Nothing Then
                    v = Fila.GetDataRow(c.ColumnName)
                ElseIf Valores IsNot Nothing Then
                    Valores.TryGetValue(c.ColumnName, v)
                End If
                e.EditValue = If(v Is DBNull.Value, Nothing, v)
                panel.Controls.Add(New LabelControl With {.Text = c.ColumnName, .AutoSize = True, .Anchor = AnchorStyles.Left})
                panel.Controls.Add(e)
                _editores.Add(e)
            Next
            Dim aceptar As New SimpleButton With {.Name = "BAceptar", .Text = "Aceptar", .Dock = DockStyle.Right}
            Dim cancelar As New SimpleButton With {.Name = "BCancelar", .Text = "Cancelar", .Dock = DockStyle.Right, .DialogResult = DialogResult.Cancel}
            AddHandler aceptar.Click, AddressOf Aceptar_Click
            Dim botones As New Panel With {.Dock = DockStyle.Bottom, .Height = 36, .Padding = New Padding(6)}
            botones.Controls.AddRange({aceptar, cancelar})
            Controls.Add(panel)
            Controls.Add(botones)
            AcceptButton = aceptar
            CancelButton = cancelar
            AutoScroll = True
            StartPosition = FormStartPosition.CenterParent
            Size = New Drawing.Size(520, Math.Min(700, 90 + 30 * _editores.Count))
        End Sub

        ''' <summary>Inserts the new row with the fields given, or updates every field of the row edited (empty: NULL).</summary>
        Private Sub Aceptar_Click(sender As Object, e As EventArgs)
            Try
                Dim campos As New List(Of String), valores As New List(Of Object)
                For Each ed In _editores
                    Dim v = Valor(ed)
                    If Fila Is Nothing AndAlso v Is DBNull.Value Then Continue For
                    campos.Add(ed.Name)
                    valores.Add(v)
                Next
                Dim porCodigo = _maestro.CamposClave.Length > 0 AndAlso _maestro.Table.TableDefinition.IdColumn = ""
                If porCodigo Then
                    ' A master found by its code: written through the master, read back by the code.
                    If Fila Is Nothing Then
                        Fila = _maestro.Table.GetRow(_maestro.DataRow(_maestro.Nuevo(campos.ToArray(), valores.ToArray())))
                    Else
                        _maestro.Actualizar(_maestro.DimeCodigo(Fila.GetDataRow), campos.ToArray(), valores.ToArray())
                        Dim nuevos As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)
                        For i = 0 To campos.Count - 1 : nuevos(campos(i)) = valores(i) : Next
                        Fila = _maestro.Table.GetRow(_maestro.DataRow(_maestro.CamposClave.Select(Function(c) If(nuevos.ContainsKey(c), nuevos(c), Fila.GetDataRow(c))).ToArray()))
                    End If
                ElseIf Fila Is Nothing Then
                    ' A master by id: written through the master too (which signs the row), read back by its id.
                    Fila = _maestro.Table.GetRow(CType(_maestro.Nuevo(campos.ToArray(), valores.ToArray(), Nothing, True), DataRow))
                Else
                    _maestro.Actualizar(Fila.Id, campos.ToArray(), valores.ToArray())
                    Fila.Invalidate()
                End If
                DialogResult = DialogResult.OK
            Catch ex As Exception
                XtraMessageBox.Show(ex.Message, Text)
            End Try
        End Sub

        ''' <summary>The editor's value as its column's type; empty text is DBNull.</summary>
        Private Function Valor(ed As BaseEdit) As Object
            Dim tipo = _columnas(ed.Name).DataType
            Dim v = ed.EditValue
            If v Is Nothing OrElse v Is DBNull.Value OrElse (TypeOf v Is String AndAlso CStr(v).Trim() = "") Then Return DBNull.Value
            Return Convert.ChangeType(v, tipo)
        End Function

    End Class

End Namespace

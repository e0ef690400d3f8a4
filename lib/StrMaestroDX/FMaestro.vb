Imports DevExpress.XtraBars
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views.Grid
Imports VALRITO.Data

''' <summary>The grid window of a master: its rows, and a bar with new, edit, delete and reload (more items may be added to Bars(0)).</summary>
Public Class FMaestro
    Inherits XtraForm

    Private ReadOnly _maestro As __Maestro
    Private _filtro As String
    Private ReadOnly _grid As New GridControl With {.Name = "GridMaestro", .Dock = DockStyle.Fill}
    Private ReadOnly _vista As New GridView()

    ''' <summary>True for a window just made, False when __Maestro hands back one already open.</summary>
    Public Property FormularioRecienCreado As Boolean = True
    Public ReadOnly Property Z_BarManager As New BarManager()

    Public Sub New(Maestro As __Maestro, Filtro As String)
        _maestro = Maestro
        Text = If(Maestro.Titulo <> "", Maestro.Titulo, Maestro.Table.TableDefinition.TableName)
        Size = New Drawing.Size(800, 500)
        _grid.MainView = _vista
        _vista.OptionsBehavior.Editable = False
        Controls.Add(_grid)
        Z_BarManager.Form = Me
        Dim bar As New Bar(Z_BarManager, "Maestro")
        _vista.OptionsSelection.MultiSelect = True
        Boton(bar, "Nuevo", AddressOf Nuevo)
        Boton(bar, "Editar", AddressOf Editar)
        Boton(bar, "Borrar", AddressOf Borrar)
        Boton(bar, "Actualizar", Sub() Cargar(_filtro))
        Cargar(Filtro)
    End Sub

    Private Sub Boton(bar As Bar, Titulo As String, Accion As Action)
        Dim b As New BarButtonItem With {.Caption = Titulo, .Name = "TSB_" & Titulo}
        AddHandler b.ItemClick, Sub(s, e)
                                    Try
                                        Accion()
                                    Catch ex As Exception
                                        XtraMessageBox.Show(ex.Message, Text)
                                    End Try
                                End Sub
        bar.AddItem(b)
    End Sub

    ''' <summary>Shows the rows of Filtro again.</summary>
    Public Sub Cargar(Filtro As String)
        _filtro = Filtro
        _grid.DataSource = _maestro.DataTable("*", Filtro)
    End Sub

    ''' <summary>Shows the window: as a child of its MDI parent, or as a dialog when it has none.</summary>
    Public Sub Mostrar()
        If MdiParent Is Nothing Then
            ShowDialog()
        Else
            Show()
            Activate()
        End If
    End Sub

    ''' <summary>The rows selected in the grid (Nothing when there are none).</summary>
    Public ReadOnly Property Seleccion As DataTable
        Get
            Dim dt = TryCast(_grid.DataSource, DataTable)
            If dt Is Nothing Then Return Nothing
            Dim sel = dt.Clone()
            For Each h In _vista.GetSelectedRows()
                sel.ImportRow(_vista.GetDataRow(h))
            Next
            Return If(sel.Rows.Count = 0, Nothing, sel)
        End Get
    End Property

    ''' <summary>The focused row; Nothing when there is none (Avisar: say so to the user).</summary>
    Public Function FilaActual(Avisar As Boolean) As DataRow
        Dim dr = _vista.GetFocusedDataRow()
        If dr Is Nothing AndAlso Avisar Then XtraMessageBox.Show("No hay ninguna fila seleccionada", Text)
        Return dr
    End Function

    Private Sub Nuevo()
        If _maestro.CamposClave.Length > 0 AndAlso _maestro.Table.TableDefinition.IdColumn = "" Then
            If _maestro.WinPantallaNuevo() = DialogResult.OK Then Cargar(_filtro)
            Return
        End If
        Dim fila As IRow = Nothing
        If _maestro.WinPantallaNuevo(fila) = DialogResult.OK Then Cargar(_filtro)
    End Sub

    Private Sub Editar()
        Dim dr = FilaActual(True)
        If dr IsNot Nothing AndAlso _maestro.WinPantallaEditar(dr) = DialogResult.OK Then Cargar(_filtro)
    End Sub

    Private Sub Borrar()
        If _maestro.CamposClave.Length > 0 AndAlso _maestro.Table.TableDefinition.IdColumn = "" Then
            Dim dr = FilaActual(True)
            If dr IsNot Nothing AndAlso _maestro.BorrarWin(_maestro.DimeCodigo(dr)) Then Cargar(_filtro)
            Return
        End If
        Dim fila = _maestro.GetRow(FilaActual(True))
        If fila Is Nothing Then Return
        If XtraMessageBox.Show("¿Borrar " & fila.CodesJoin() & "?", Text, MessageBoxButtons.YesNo) <> DialogResult.Yes Then Return
        _maestro.Table.DeleteRow(fila.Id)
        Cargar(_filtro)
    End Sub

End Class

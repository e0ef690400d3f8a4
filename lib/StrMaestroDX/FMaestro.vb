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
        Text = Maestro.Table.TableDefinition.TableName
        Size = New Drawing.Size(800, 500)
        _grid.MainView = _vista
        _vista.OptionsBehavior.Editable = False
        Controls.Add(_grid)
        Z_BarManager.Form = Me
        Dim bar As New Bar(Z_BarManager, "Maestro")
        Boton(bar, "Nuevo", AddressOf Nuevo)
        Boton(bar, "Editar", AddressOf Editar)
        Boton(bar, "Borrar", AddressOf Borrar)
        Boton(bar, "Actualizar", Sub() Cargar(_filtro))
        Cargar(Filtro)
    End Sub

    Private Sub Boton(bar As Bar, Titulo As String, Accion As Action)
        Dim b As New BarButtonItem With {.Caption = Titulo, .Name = "Bbi" & Titulo}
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

    ''' <summary>The focused row; Nothing when there is none (Avisar: say so to the user).</summary>
    Public Function FilaActual(Avisar As Boolean) As DataRow
        Dim dr = _vista.GetFocusedDataRow()
        If dr Is Nothing AndAlso Avisar Then XtraMessageBox.Show("No hay ninguna fila seleccionada", Text)
        Return dr
    End Function

    Private Sub Nuevo()
        Dim fila As IRow = Nothing
        If _maestro.WinPantallaNuevo(fila) = DialogResult.OK Then Cargar(_filtro)
    End Sub

    Private Sub Editar()
        Dim dr = FilaActual(True)
        If dr IsNot Nothing AndAlso _maestro.WinPantallaEditar(dr) = DialogResult.OK Then Cargar(_filtro)
    End Sub

    Private Sub Borrar()
        Dim fila = _maestro.GetRow(FilaActual(True))
        If fila Is Nothing Then Return
        If XtraMessageBox.Show("¿Borrar " & fila.CodesJoin() & "?", Text, MessageBoxButtons.YesNo) <> DialogResult.Yes Then Return
        _maestro.Table.DeleteRow(fila.Id)
        Cargar(_filtro)
    End Sub

End Class

''' <summary>
''' A dialog that lists finished-product lines matching a set of filters and moves the selected ones
''' into a given production order. The constructor stores the order-production object, the target
''' order, a default date and a preset article class, and Load can preset the date range and fill
''' the grid at once. Rellenar takes the base query from the order-production object, adds the WHERE
''' clause that DimeFiltro builds from the filter controls, and loads the result into a grid manager
''' created on the first fill. Selection changes update running totals. Accepting passes the
''' selected rows and the target order to MoverPtDeOrdenProd, and the dialog closes with OK only
''' when that call succeeds.
''' </summary>
Public Class FSeleccionarPedidos
    ''' <summary>
    ''' Grid manager created lazily by the first Rellenar and reused after that; it stays Nothing
    ''' until the grid has been filled once.
    ''' </summary>
    Private _StrGridPedidos As StrDX.XtraGridManager
    ''' <summary>
    ''' Supplies the database connection, the base detail query and the import and move operations
    ''' used throughout the form.
    ''' </summary>
    Private _OP As __OrdenesProd
    ''' <summary>
    ''' Target production order that the selected rows are moved into on accept.
    ''' </summary>
    Private _ordenProd As String
    ''' <summary>
    ''' When it parses as a date, Load uses it as both ends of the date range and fills the grid
    ''' immediately.
    ''' </summary>
    Private _sFechaDefecto As String

    Public Sub New(OP_ As __OrdenesProd, ordenProd_ As String, sFechaDefecto_ As String, claseArticulos As String)
        InitializeComponent()
        _OP = OP_
        _ordenProd = ordenProd_
        _sFechaDefecto = sFechaDefecto_
        ' The class is set before Load runs, so an automatic first fill is already filtered by it
        ' through the A.Clase condition in DimeFiltro.
        TClase.Text = claseArticulos
    End Sub


    Public ReadOnly Property StrGridPedidos() As StrDX.XtraGridManager
        Get
            Return _StrGridPedidos
        End Get
    End Property


    Private Sub BBI_RellenaLista_ItemClick(ByVal sender As System.Object,
                                           ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BBI_RellenaLista.ItemClick
        Rellenar()
    End Sub

    Private Function DimeSqlListadoPedidos(ByRef codListado As String) As String
        Dim sCodListado As String
        Dim sSql As String
        Dim sSqlFiltro As String
        If CoLista.EditValue Is Nothing Then
            sCodListado = ""
        Else
            sCodListado = CoLista.EditValue.ToString
        End If
        sCodListado = SL.Datos.VCad(sCodListado, "")
        sSqlFiltro = DimeFiltro()
        If (sCodListado = "") Then
            codListado = "Defecto"
            sSql = "SELECT P.* FROM CYE_Pedidos P"
            sSql = sSql & " WHERE 0<1"
            If sSqlFiltro <> "" Then
                sSql = sSql & sSqlFiltro
            End If
        Else
            codListado = sCodListado
            Dim sCondicionAmpliada As String = ""
            sSql = _OP.Conexion.Listados.InstruccionSql(sCodListado, sSqlFiltro, Nothing, sCondicionAmpliada, False, False)
        End If
        Return sSql
    End Function

    Private Function DimeSqlListadoPrevision(ByRef codListado As String) As String
        Dim sCodListado As String
        Dim sSql As String
        Dim sSqlFiltro As String
        If CoListaPrevision.EditValue Is Nothing Then
            sCodListado = ""
        Else
            sCodListado = CoListaPrevision.EditValue.ToString
        End If
        sSqlFiltro = DimeFiltro()
        sCodListado = SL.Datos.VCad(sCodListado, "")
        If (sCodListado = "") Then
            codListado = "Defecto"
            sSql = "SELECT P.* FROM CYE_Prevision P "
            sSql = sSql & " WHERE 0<1"
            If sSqlFiltro <> "" Then
                sSql = sSql & sSqlFiltro
            End If
        Else
            codListado = sCodListado
            Dim sCondicionAmpliada As String = ""
            sSql = _OP.Conexion.Listados.InstruccionSql(sCodListado, sSqlFiltro, Nothing, sCondicionAmpliada, False, False)
        End If
        Return sSql
    End Function

    Private Function DimeSqlListadoPedPrevision() As String
        Dim sSqlFiltro As String
        sSqlFiltro = DimeFiltro()

        Dim sSql As String = "SELECT P.* FROM CYE_Pedidos P"
        sSql = sSql & " WHERE 0<1 "
        If sSqlFiltro <> "" Then
            sSql = sSql & sSqlFiltro
        End If
        sSql = sSql & " UNION SELECT P.* FROM CYE_Prevision P"
        sSql = sSql & " WHERE P.CodPedido IS NULL "
        If sSqlFiltro <> "" Then
            sSql = sSql & sSqlFiltro
        End If
        Return sSql
    End Function

    ''' <summary>
    ''' Builds the condition text without a leading WHERE. It refers to columns under the P and A
    ''' aliases, so any query it is appended to must expose both aliases.
    ''' </summary>
    Private Function DimeFiltro() As String
        Dim sSql As String
        sSql = "P.OrdenProd like 'PTE-%' AND P.Plantilla='Corte' AND P.Fase='1'"
        'fechas
        sSql = sSql & GrFecha.CondicionSqlFechas(db.TipoConexion, "P", True)
        ' Each text box adds a condition for its column; the ";" argument lets several values be
        ' entered in one box.
        sSql = sSql & SQL.DimeFiltroSucesivo("P", "CodArticulo", TArticulo.Text, False, False, ";")
        sSql = sSql & SQL.DimeFiltroSucesivo("A", "Clase", TClase.Text, False, False, ";")
        sSql = sSql & SQL.DimeFiltroSucesivo("A", "Familia", TFamilia.Text, False, False, ";")
        sSql = sSql & SQL.DimeFiltroSucesivo("A", "Tipo_Articulo", TTipoArticulo.Text, False, False, ";")
        sSql = sSql & SQL.DimeFiltroSucesivo("P", "CodCliente", TCliente.Text, False, False, ";")
        sSql = sSql & SQL.DimeFiltroSucesivo("P", "CodCentro", TCentro.Text, False, False, ";")
        ' The client-type filter applies only while its box is visible, so a hidden box with
        ' leftover text has no effect.
        If TTipoCliente.Visible Then
            sSql = sSql & SQL.DimeFiltroSucesivo("P", "TipoCliente", TTipoCliente.Text, False, False, ";")
        End If
        'origen de datos
        If ChOrigenPedido.Checked AndAlso ChOrigenPrevision.Checked Then
            'no hago nada
        ElseIf ChOrigenPedido.Checked Then
            sSql = sSql & " AND P.Origen='Pedido'"
        ElseIf ChOrigenPrevision.Checked Then
            sSql = sSql & " AND P.Origen='Prevision'"
        Else
            sSql = sSql & " AND P.Origen IS NULL"
        End If

        ' Leaves out lines whose unit count is zero.
        If ChOmitirCero.Checked Then
            sSql = sSql & " AND P.Unidades<>0"
        End If

        Return sSql
    End Function

    Private Function Rellenar() As Boolean
        Try
            ' Labels hidden by a failed conversion in the selection totals are made visible again
            ' on each refill, so one bad row does not hide a total for good.
            LSeleccionCajas.Visible = True
            LSeleccionBarquetas.Visible = True
            LSeleccionPales.Visible = True

            Dim sSql As String
            Dim sCodListado As String = "DetalleSelProdPT"
            Dim sPlantillaDefecto = "Defecto"
            Dim sSqlFiltro As String

            ' The filter is appended after " WHERE ", so the base query is expected to end without
            ' a WHERE clause of its own.
            sSql = _OP.QuataVan.OrdenProdPt.DimeSqlListaDetallePT()
            sSqlFiltro = DimeFiltro()
            If sSqlFiltro <> "" Then
                sSql = sSql & " WHERE " & sSqlFiltro
            End If

            ' The manager is built once against GridPedidos with list code DetalleSelProdPT; later
            ' fills reuse it and only replace the SQL.
            If _StrGridPedidos Is Nothing Then
                _StrGridPedidos = New StrDX.XtraGridManager(GridPedidos, db, sCodListado, "", "")
            End If
            ' Returns what the manager reports for the fill; any exception is shown to the user
            ' and the function returns False.
            Rellenar = _StrGridPedidos.RellenaLista(sCodListado, sPlantillaDefecto, sSql, Nothing)
        Catch ex As Exception
            Call SW.Util.MostrarError(ex, "")
            Rellenar = False
        End Try
    End Function

    Private Function Rellenar_kkkk() As Boolean
        Try
            LSeleccionCajas.Visible = True
            LSeleccionBarquetas.Visible = True
            LSeleccionPales.Visible = True

            Dim sSql As String = ""
            Dim sCodListado = ""
            Dim sPlantillaDefecto = ""
            If _StrGridPedidos Is Nothing Then
                _StrGridPedidos = New StrDX.XtraGridManager(GridPedidos, db, sCodListado, "", "")
            End If
            Rellenar_kkkk = _StrGridPedidos.RellenaLista(sCodListado, sPlantillaDefecto, sSql, Nothing)
        Catch ex As Exception
            Call SW.Util.MostrarError(ex, "")
            Rellenar_kkkk = False
        End Try
    End Function

    ''' <summary>
    ''' Each call resolves the database through _OP.Conexion, so the form always uses the connection
    ''' current on the order-production object.
    ''' </summary>
    Private Function db() As SW.__DB
        db = _OP.Conexion.Db
    End Function

    Private Function SQL() As SL.__DB.__SQL
        SQL = db.SQL
    End Function

    Private Sub FSeleccionarPedidos_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Makes the date-range control filter on the delivery date field.
            Me.GrFecha.MostrarCampoFecha("FechaEntrega")

            ' Without a valid default date the grid starts empty and is filled only by the button,
            ' by F5 or after an import.
            If IsDate(_sFechaDefecto) Then
                Me.GrFecha.FechaDesde = _sFechaDefecto
                Me.GrFecha.FechaHasta = _sFechaDefecto
                Rellenar()
            End If
        Catch ex As Exception
            Call SW.Util.MostrarError(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' F5 refills the grid and F3 accepts the selection, the same as the toolbar buttons.
    ''' </summary>
    Private Sub FSeleccionarPedidos_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        Try
            Select Case e.KeyCode
                Case Keys.F5
                    Rellenar()
                Case Keys.F3
                    PulsarAceptar()
            End Select
        Catch ex As Exception
        End Try
    End Sub

    Private Function PulsarAceptar() As Boolean

        Try
            ' If the grid has never been filled the manager is Nothing, so this line throws and
            ' the error is shown to the user; no move is attempted.
            Dim dtSeleccion As DataTable = _StrGridPedidos.Seleccion

            If dtSeleccion Is Nothing OrElse dtSeleccion.Rows.Count = 0 Then
                MsgBox("No ha seleccionado ninguna línea")
                Return False
            End If
            ' On a False result the form stays open with the selection intact, so the user can
            ' change it and try again.
            If _OP.MoverPtDeOrdenProd(dtSeleccion, _ordenProd) Then
                Me.DialogResult = DialogResult.OK
                Me.Close()
                Return True
            End If
            Return False
        Catch ex As Exception
            Call SW.Util.MostrarError(ex, "")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Closing with Cancel tells the caller that nothing was moved.
    ''' </summary>
    Private Function PulsarCancelar() As Boolean
        Try
            Me.DialogResult = DialogResult.Cancel
            Me.Close()
            Return True
        Catch ex As Exception
            Call SW.Util.MostrarError(ex, "")
            Return False
        End Try
    End Function

    Private Sub BBI_Cancelar_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BBI_Cancelar.ItemClick
        PulsarCancelar()
    End Sub


    Private Sub GridView1_SelectionChanged(ByVal sender As System.Object, ByVal e As DevExpress.Data.SelectionChangedEventArgs) Handles GridView1.SelectionChanged
        Try
            ' Totals are recomputed from the full current selection on every change instead of
            ' being updated step by step.
            Dim dt As DataTable = _StrGridPedidos.Seleccion
            Dim nLineas As Integer = 0
            Dim contLinea As Integer
            Dim nCajas As Integer = 0
            Dim nUnidades As Integer = 0
            Dim nPales As Double = 0

            ' With no selection table the totals keep their zero starting values, so every label
            ' below is reset to 0.
            If dt Is Nothing Then
                LSeleccionBarquetas.Text = "0"
                LSeleccionPales.Text = "0"
            Else
                nLineas = dt.Rows.Count
                For Each row As DataRow In dt.Rows
                    contLinea += 1
                    Dim origen As String = row.Item("Origen").ToString
                    ' This conversion has its own Try. If it throws, only the boxes total is
                    ' hidden and the other labels are still updated.
                    Try
                        nCajas += StrExtensiones.Extensiones.A_Integer_O(row.Item("Cajas"))
                    Catch ex As System.Exception
                        LSeleccionCajas.Visible = False
                    End Try
                    ' Same pattern for units: a row that cannot be converted hides only the units
                    ' total.
                    Try
                        nUnidades += StrExtensiones.Extensiones.A_Integer_O(row.Item("Unidades"))
                    Catch ex As System.Exception
                        LSeleccionBarquetas.Visible = False
                    End Try
                    ' Pallets are summed as Double because they can be fractional.
                    Try
                        nPales += StrExtensiones.Extensiones.A_Double_O(row.Item("Pales"))
                    Catch ex As System.Exception
                        LSeleccionPales.Visible = False
                    End Try
                Next
            End If

            LSeleccionNumero.Text = nLineas.ToString
            LSeleccionCajas.Text = nCajas.ToString
            LSeleccionBarquetas.Text = nUnidades.ToString
            ' "0.##" shows at most two decimals and drops trailing zeros, so pallets of 1.5 and
            ' 0.25 show as 1.75, and 2.0 shows as 2.
            LSeleccionPales.Text = Format(nPales, "0.##")
        Catch ex As Exception
            Call SW.Util.MostrarError(ex, "")
        End Try

    End Sub

    ''' <summary>
    ''' Each caption label follows the visibility of its value label, so hiding a total also hides
    ''' its caption.
    ''' </summary>
    Private Sub LSeleccionCajas_VisibleChanged(sender As Object, e As EventArgs) Handles LSeleccionCajas.VisibleChanged
        LLSeleccionCajas.Visible = LSeleccionCajas.Visible
    End Sub

    Private Sub LSeleccionBarquetas_VisibleChanged(sender As Object, e As EventArgs) Handles LSeleccionBarquetas.VisibleChanged
        LLSeleccionBarquetas.Visible = LSeleccionBarquetas.Visible
    End Sub

    Private Sub LSeleccionPales_VisibleChanged(sender As Object, e As EventArgs) Handles LSeleccionPales.VisibleChanged
        LLSeleccionPales.Visible = LSeleccionPales.Visible
    End Sub

    Private Sub BBI_Aceptar_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BBI_Aceptar.ItemClick
        PulsarAceptar()
    End Sub

    Private Sub RaTipoDatos_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As EventArgs)
        Try
            If Not _StrGridPedidos Is Nothing Then
                _StrGridPedidos.VaciarLista()
            End If
            Rellenar()
        Catch ex As Exception
            Call SW.Util.MostrarError(ex, "")
            Return
        End Try
    End Sub


    ''' <summary>
    ''' Opens the article-class picker, which writes the chosen class into TClase; the next fill
    ''' then filters on it.
    ''' </summary>
    Private Sub TClase_ButtonClick(sender As Object, e As DevExpress.XtraEditors.Controls.ButtonPressedEventArgs) Handles TClase.ButtonClick
        Try
            _OP.QuataVan.Core.Empresa.ArticulosClases.WinPantallaSeleccionar(TClase, "{Codigo},{Nombre}", "", True, "{OmitirAnulados}", "{CampoCodigo}", False, Nothing, "")
        Catch ex As Exception
            Call SW.Util.MostrarError(ex, "")
            Return
        End Try
    End Sub


    ''' <summary>
    ''' Opens the family picker for TFamilia, which feeds the A.Familia condition of the filter.
    ''' </summary>
    Private Sub TFamilia_ButtonClick(sender As Object, e As DevExpress.XtraEditors.Controls.ButtonPressedEventArgs) Handles TFamilia.ButtonClick
        Try
            _OP.QuataVan.Core.Empresa.Familias.WinPantallaSeleccionar(Me.TFamilia, "{Codigo},{Nombre}", "", True, "{OmitirAnulados}", "{CampoCodigo}", False, Nothing, "")
        Catch ex As Exception
            Call SW.Util.MostrarError(ex, "")
            Return
        End Try

    End Sub

    Private Sub BBI_ImportarPrevPed_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BBI_ImportarPrevPed.ItemClick
        Try
            Dim sFechaDesde As String = Me.GrFecha.FechaDesde
            Dim sFechaHasta As String = Me.GrFecha.FechaHasta

            ' Both ends of the range are required because the import runs over exactly this range.
            If (sFechaDesde = "") Or (sFechaHasta = "") Then
                MsgBox("Debe indicar el rango de fechas")
                Exit Sub
            End If

            ' Messages produced by the import are collected in the list form and shown modally
            ' once the import has finished; Using disposes the form afterwards.
            Using fListadoMsg As New SW.FListaMensajes
                _OP.ImportarPrevisionesYPedidos(GrFecha.FechaDesde, GrFecha.FechaHasta, fListadoMsg)
                fListadoMsg.ShowDialog()
            End Using

            ' Refills so that lines brought in by the import show up right away.
            Rellenar()
        Catch ex As Exception
            Call SW.Util.MostrarError(ex, "")
            Return
        End Try

    End Sub

    Private Sub TClase_EditValueChanged(sender As Object, e As EventArgs) Handles TClase.EditValueChanged

    End Sub
End Class

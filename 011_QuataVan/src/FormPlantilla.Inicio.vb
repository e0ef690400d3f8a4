' Defines production orders or templates (chosen in the constructor) through a header plus
' cascading grids. The constructor points the shared master fields at the order or template
' tables. Load configures the editors and calls Rellenar, which reads the header row and fills the
' phase grid. The materials (MP) and products (PT) grids are filtered by the current phase and
' reloaded on F5. The detail grid lists the articles of one generic-article line. Each grid
' manager is created lazily on first use and reused afterwards. Grabar writes only the header
' fields, and only while _hayCambios is set.
Option Strict On

Imports StrExtensiones.Extensiones

Imports StrMaestroDX

Imports SW.Form.__Eventos
Imports SW.Util
Imports SL.__DB
Imports StrDX.ClXtraEditors



Partial Public Class FormPlantilla
    Inherits DevExpress.XtraEditors.XtraForm


    ''' <summary>
    ''' Saves the column layouts of the four grids on close. Only the phase grid is tested for
    ''' Nothing. Any exception is swallowed, so a layout problem never stops the form from closing.
    ''' </summary>
    Private Sub FormPlantilla_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            If Not _StrGridFases Is Nothing Then
                _StrGridFases.GuardarLayout()
                _StrGridMP.GuardarLayout()
                _StrGridPT.GuardarLayout()
                _StrGridDetalle.GuardarLayout()
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub FormPlantilla_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Try
            ' F3 saves in context: the detail lines if the detail grid has focus or is mid-edit,
            ' otherwise the header, after which the form closes. F5 reloads the MP and PT grids
            ' for the current phase. F1, F2 and other keys do nothing, and errors here are
            ' silently ignored.
            Select Case e.KeyCode
                Case Keys.F1
                Case Keys.F2
                Case Keys.F3
                    If GridDetalle.Focused OrElse (Not _StrGridDetalle Is Nothing AndAlso _StrGridDetalle.GridV.State = DevExpress.XtraGrid.Views.Grid.GridState.Editing) Then
                        BGrabarDetalle_Click(Nothing, Nothing)
                    Else
                        Me.Grabar(True)
                    End If

                Case Keys.F5
                    Me.RellenaFaseActual()

                Case Else
            End Select
        Catch ex As Exception
        End Try
    End Sub

    Private Sub FormPlantilla_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            ' The SGI lot-declaration button is hidden for templates and shown for orders only
            ' when the company is flagged EsECM. Rellenar runs before the template-only hiding of
            ' the detail panel, the clone button and the orders tab.
            ColocarEventosSeleccionarF12(TFamilia)

            LLinea.Text = ""

            ButtonEdit.CargarFuncionesFecha(Me.TFecha)
            ButtonEdit.CargarFuncionesFecha(Me.TFechaEntregaDesde)
            ButtonEdit.CargarFuncionesFecha(Me.TFechaEntregaHasta)

            ButtonEdit.CargarFuncionesMostrarF12(Me.TPedCliente)
            ButtonEdit.CargarFuncionesMostrarF12(Me.TPedTipoCliente)
            ButtonEdit.CargarFuncionesMostrarF12(Me.TPedFamilia)
            ButtonEdit.CargarFuncionesMostrarF12(Me.TPedArticulo)

            ' The state combo gets two fixed values.
            ComboBoxEdit.ComboRellenar(Me.CoPedEstado, New String() {"Fresco", "Congelado"}, False, "", False, False, True)

            If _EsPlantilla = True Then
                Me.BBI_DeclararLoteSGI.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
            Else
                If _StrP.Core.Sistema.Empresa.EsECM = True Then
                    Me.BBI_DeclararLoteSGI.Visibility = DevExpress.XtraBars.BarItemVisibility.Always
                Else
                    Me.BBI_DeclararLoteSGI.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
                End If
            End If

            Me.Rellenar()


            If _EsPlantilla Then
                Me.SplitDetalle.PanelVisibility = DevExpress.XtraEditors.SplitPanelVisibility.Panel1
                Me.BBI_ClonarOrden.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
                Me.XtraTabPagePedidos.PageVisible = False
            End If

        Catch ex As Exception
            MostrarError(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' An empty _Codigo means no record is chosen yet. The code box then stays editable and the
    ''' split container holding the rest of the data is disabled. Once a code exists, the code box
    ''' is locked and the rest is enabled.
    ''' </summary>
    Private Function PermitirDatos() As Boolean
        Try
            Dim EsElegido As Boolean
            If _Codigo = "" Then
                EsElegido = False
            Else
                EsElegido = True
            End If

            Me.TCodigo.Enabled = Not EsElegido
            Me.SplitC1.Enabled = EsElegido

            Return True
        Catch ex As Exception
            MostrarError(ex, "")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Reloads the whole form from the master row for _Codigo. A missing row shows a message and
    ''' yields False. Even then PermitirDatos runs and _hayCambios is reset, so a freshly loaded
    ''' form always starts unchanged with the Grabar button hidden.
    ''' </summary>
    Private Function Rellenar() As Boolean
        Me.VaciarDetalle()

        Me.Text = "Definición de " & _textoTipoLargo

        Me.LCodigo.Text = _textoTipo

        If _EsPlantilla Then
            Me.ChMostrarDetalle.Visible = False
        Else
            ' For orders, the PT edit, change and delete buttons follow the show-detail checkbox.
            Me.BPtEditar.Enabled = Me.ChMostrarDetalle.Checked
            Me.BPtCambiar.Enabled = Me.ChMostrarDetalle.Checked
            Me.BPtBorrar.Enabled = Me.ChMostrarDetalle.Checked

        End If

        Dim resultado As Boolean
        If _Codigo <> "" Then
            Me.TCodigo.Text = _Codigo

            Dim dr As DataRow = _Maestro.DataRow(_Codigo)
            If dr Is Nothing Then
                MsgBox("Error rellenando " & _textoTipoLargo & _Codigo)
                resultado = False
            Else
                Me.TNombre.Text = dr("Nombre").ToString
                If _EsPlantilla Then
                    Me.TFecha.Visible = False
                    Me.LLFecha.Visible = False
                Else
                    If IsDate(dr("Fecha")) Then
                        ' "d" writes the order date as a short date. The lot declaration date
                        ' below uses "G", so it keeps its time.
                        Me.TFecha.Text = Format(dr("Fecha"), "d")
                    End If
                End If
                If IsDate(dr("FechaDeclaracionLote")) Then
                    Me.TFechaDeclaracionLote.Text = Format(dr("FechaDeclaracionLote"), "G")
                End If


                ' Phases are loaded only when the header row exists.
                Me.RellenaFases()

                resultado = True
            End If
        Else
            resultado = True
        End If
        Me.PermitirDatos()

        _hayCambios = False
        Me.BBI_Grabar.Visibility = DevExpress.XtraBars.BarItemVisibility.Never

        Return resultado
    End Function

    ''' <summary>
    ''' Selects the captions, the code column name and the four masters (header, phases, MP, PT)
    ''' from EsPlantilla_. Every other method reads these fields, so they must be set here before
    ''' Load runs.
    ''' </summary>
    Public Sub New(ByVal StrP_ As __QuataVan, ByVal Codigo_ As String, ByVal EsPlantilla_ As Boolean)
        ' Llamada necesaria para el diseñador.
        InitializeComponent()

        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().
        _EsPlantilla = EsPlantilla_
        _Codigo = Codigo_

        _StrP = StrP_

        If _EsPlantilla = True Then
            _textoTipo = "Plantilla"
            _textoTipoLargo = "Plantilla"
            _campoCodigo = "Plantilla"
            _Maestro = _StrP.Plantillas
            _MaestroFases = _StrP.PlantillaFases
            _MaestroMp = _StrP.PlantillaMp
            _MaestroPt = _StrP.PlantillaPt
        Else
            _textoTipo = "Orden prod."
            _textoTipoLargo = "Orden de Producción"
            _campoCodigo = "OrdenProd"
            _Maestro = _StrP.OrdenesProd
            _MaestroFases = _StrP.OrdenProdFases
            _MaestroMp = _StrP.OrdenProdMp
            _MaestroPt = _StrP.OrdenProdPt

        End If
    End Sub

    Private Sub BBI_Aceptar_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BBI_Aceptar.ItemClick
        Me.Grabar(True)
    End Sub

    ''' <summary>
    ''' Saves the header only if something changed. Either way, Cerrar then closes with OK, but only
    ''' after a successful or no-op save.
    ''' </summary>
    Private Function Grabar(Optional ByVal Cerrar As Boolean = False) As Boolean
        Try
            If _hayCambios = True Then
                Dim Campos() As String = {"Nombre"}
                Dim Valores() As Object = {Me.TNombre.Text}

                If _EsPlantilla Then
                Else
                    ' For orders the date is mandatory. An invalid text opens the calendar. If the
                    ' text is still not a date afterwards, the save is refused and the form stays
                    ' open.
                    Dim fechaCadena As String = Me.TFecha.EditValue.ToString
                    If Not IsDate(fechaCadena) Then MostrarCalendario(fechaCadena)
                    If Not IsDate(fechaCadena) Then
                        DarMensaje("¿Fecha?")
                        Return False
                    End If
                    ' Campos and Valores are parallel arrays. Each ReDim Preserve grows an array
                    ' by one slot: length 1 becomes indices 0..1, so "Fecha" and its value both
                    ' land at index 1.
                    ReDim Preserve Campos(Campos.Length)
                    Campos(Campos.Length - 1) = "Fecha"
                    ReDim Preserve Valores(Valores.Length)
                    Valores(Valores.Length - 1) = CDate(fechaCadena)
                End If

                Dim MsgError As String = ""
                ' On success the change flag is cleared and the Grabar button hidden. On failure
                ' the master's MsgError is shown and False returned without closing.
                If _Maestro.Actualizar(Me.TCodigo.Text, Campos, Valores, Nothing, MsgError, False, False, True) Then
                    _hayCambios = False
                    Me.BBI_Grabar.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
                Else
                    DarMensaje(MsgError)
                    Return False
                End If
            End If

            If Cerrar Then
                Me.DialogResult = DialogResult.OK
                Me.Close()
            End If

            Return True
        Catch ex As Exception
            MostrarError(ex, "")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Closes with Cancel and does not save pending header changes.
    ''' </summary>
    Private Function Cancelar() As Boolean
        Try
            Me.DialogResult = DialogResult.Cancel
            Me.Close()

            Return True
        Catch ex As Exception
            MostrarError(ex, "")
            Return False
        End Try
    End Function

    Private Sub BBI_Cancelar_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BBI_Cancelar.ItemClick
        Me.Cancelar()
    End Sub




    ''' <summary>
    ''' The toolbar save keeps the form open, unlike Aceptar and F3.
    ''' </summary>
    Private Sub BBI_Grabar_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BBI_Grabar.ItemClick
        Me.Grabar()
    End Sub


    ''' <summary>
    ''' Builds the filter on the code column. An empty code gives "IS NULL". Otherwise the text is
    ''' quoted through PonComillas, e.g. OrdenProd= followed by the quoted code.
    ''' </summary>
    Private Function CondicionCodigo() As String
        If Me.TCodigo.Text = "" Then
            Return _campoCodigo & " IS NULL"
        Else
            Return _campoCodigo & "=" & _StrP.dbE.SQL.PonComillas(Me.TCodigo.Text)
        End If
    End Function

    ''' <summary>
    ''' Delegates to the phase master using the current phase code. The optional prefix qualifies
    ''' the columns with a table alias, as RellenaListaDetalle does with "L".
    ''' </summary>
    Private Function CondicionFase(Optional ByVal tablaPrefijo As String = "") As String
        Return _MaestroFases.Condicion(Me.CodigoFaseActual, tablaPrefijo)
    End Function

    ''' <summary>
    ''' Fills the phase grid for the current code, ordered by ORDEN. The layout key is _campoCodigo
    ''' &amp; "Fases", so templates and orders keep separate saved layouts.
    ''' </summary>
    Private Function RellenaFases() As Boolean
        Try
            If _StrGridFases Is Nothing Then
                _StrGridFases = New StrDX.XtraGridManager(Me.GridFases, _StrP.dbE, _campoCodigo & "Fases", "Defecto", "")
            End If

            Dim SQL As String = "SELECT Plantilla,Fase,Coeficiente"
            SQL += " FROM " & _MaestroFases.Tabla
            SQL += " WHERE " & Me.CondicionCodigo


            SQL += " ORDER BY ORDEN"

            If _StrGridFases.RellenaLista(SQL) = True Then
                If _EsPlantilla = False Then
                    ' For an order with exactly one phase, the show-phases checkbox is unchecked.
                    If _StrGridFases.GridV.RowCount = 1 Then
                        Me.ChMostrarFases.Checked = False
                    End If
                End If

                Return True
            Else
                Return False
            End If


        Catch ex As Exception
            MostrarError(ex, "")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Reloads MP first, then PT. Each clears the detail grid, because a detail list belongs to a
    ''' line of the previous selection.
    ''' </summary>
    Private Function RellenaFaseActual() As Boolean
        Try
            Me.RellenaMp()
            Me.RellenaPt()

            Return True
        Catch ex As Exception
            MostrarError(ex, "")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Sums Peso_Kg of the current phase in the MP or PT table. The total is the denominator for
    ''' the "% peso" column, and any error yields 0.
    ''' </summary>
    Private Function KgTotales(ByVal EsMp As Boolean) As Double
        Try
            Dim SQLPeso As String = "SELECT SUM(Peso_Kg) "
            SQLPeso += " FROM"
            If EsMp = True Then
                SQLPeso += " " & _MaestroMp.Tabla
            Else
                SQLPeso += " " & _MaestroPt.Tabla
            End If
            SQLPeso += " WHERE " & CondicionFase()

            Dim dt As DataTable = _StrP.dbE.DataTable(SQLPeso, Nothing, "Table", False)

            If Not dt Is Nothing Then
                Return _StrP.dbE.A_Double(dt.Rows(0).Item(0))
            Else
                Return 0
            End If
        Catch ex As Exception
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' Lists the MP lines of the current phase with unit weight and share of the phase weight.
    ''' NULLIF turns a zero divisor into NULL instead of a division error.
    ''' </summary>
    Private Function RellenaMp() As Boolean
        Try
            Me.VaciarDetalle()

            If _StrGridMP Is Nothing Then
                _StrGridMP = New StrDX.XtraGridManager(Me.GridMp, _StrP.dbE, _campoCodigo & "MP", "Defecto", "")
            End If

            Dim KgTotalesFase As Double = Me.KgTotales(True)
            ' The phase total is written through A_Numero so it can be embedded as a numeric
            ' literal. Example: a 25 kg line in a 200 kg phase shows 25/200*100 = 12.5 in "%
            ' peso".
            Dim cadenaNumeroFase As String = _StrP.dbE.SQL.A_Numero(KgTotalesFase)

            Dim SQL As String = "SELECT L.Linea"
            If _EsPlantilla Then

            Else
                ' Orders carry a Detalle column. It is selected here and also added to the ORDER
                ' BY below, so detail rows of one line stay together.
                SQL += ",L.Detalle"
            End If
            SQL += ",L.Orden,COALESCE(L.Nombre,G.Nombre) Nombre"
            SQL += ",L.Unidades,G.TipoBasico TipoUd,L.ArtGen,G.Nombre Artículo"
            SQL += ",L.Peso_kg/NULLIF(L.Unidades,0) PesoUd_kg,L.Peso_kg,L.Peso_kg/NULLIF(" + cadenaNumeroFase + ",0)*100 [% peso]"
            SQL += ",L.CodArticulo,L.Familia"
            SQL += " FROM " & _MaestroMp.Tabla & " L"
            SQL += " LEFT JOIN P_ArtGenerico G ON G.ArtGen=L.ArtGen"
            SQL += " WHERE " & Me.CondicionFase()
            SQL += " ORDER BY L.Orden,L.Linea"
            If _EsPlantilla = False Then
                SQL += ",L.Detalle"
            End If

            If _StrGridMP.RellenaLista(SQL) Then

                Return True
            Else
                Return False
            End If


        Catch ex As Exception
            MostrarError(ex, "")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Lists the PT lines of the current phase, aggregated per line. Units and weight are summed,
    ''' so without detail several detail rows of one line collapse into a single row.
    ''' </summary>
    Private Function RellenaPt() As Boolean
        Try
            Me.VaciarDetalle()

            If _StrGridPT Is Nothing Then
                _StrGridPT = New StrDX.XtraGridManager(Me.GridPt, _StrP.dbE, _campoCodigo & "PT", "Defecto", "")
            End If


            Dim tipoLista_ As String

            ' TipoLista follows the view. A template gets "CodDetalle" plus "_PL", i.e.
            ' "CodDetalle_PL". An order gets "CodDetalle" or "SinDetalle" depending on the
            ' show-detail checkbox.
            If _EsPlantilla = True Then
                tipoLista_ = "CodDetalle"
            ElseIf Me.ChMostrarDetalle.Checked = True Then
                tipoLista_ = "CodDetalle"
            Else
                tipoLista_ = "SinDetalle"
            End If
            If _EsPlantilla Then
                tipoLista_ = tipoLista_ + "_PL"

            End If
            _StrGridPT.TipoLista = tipoLista_

            Dim KgTotalesFase As Double = Me.KgTotales(False)
            Dim cadenaNumeroFase As String = _StrP.dbE.SQL.A_Numero(KgTotalesFase)

            Dim SQL As String = "SELECT L.Linea"
            If _EsPlantilla Then

            Else
                If Me.ChMostrarDetalle.Checked = True Then
                    SQL += ",L.Detalle"
                End If
            End If
            SQL += ",L.Orden,COALESCE(L.Nombre,G.Nombre) Nombre"
            SQL += ",SUM(L.Unidades) Unidades,G.TipoBasico TipoUd,L.ArtGen,G.Nombre Artículo,L.ArtGenMP"
            SQL += ",SUM(L.Peso_kg)/NULLIF(SUM(L.Unidades),0) PesoUd_kg,SUM(L.Peso_kg) Peso_kg,SUM(L.Peso_kg)/NULLIF(" + cadenaNumeroFase + ",0)*100 [% peso]"
            If _EsPlantilla Then
                ' The article columns, the Articulos join and the matching GROUP BY columns are
                ' added under the same conditions. Every non-aggregated column must appear in
                ' GROUP BY, so these three blocks have to change together.
                SQL += ",L.CodArticulo,L.Familia,L.TipoAnimal,A.Nombre NombreArticulo,A.Envase,A.Halal"
            ElseIf Me.ChMostrarDetalle.Checked = True Then
                SQL += ",L.CodArticulo,L.Familia,L.TipoAnimal,A.Nombre NombreArticulo,A.Envase,A.Halal"
            End If

            SQL += " FROM " & _MaestroPt.Tabla & " L"
            SQL += " LEFT JOIN P_ArtGenerico G ON G.ArtGen=L.ArtGen"
            If _EsPlantilla Then
                SQL += " LEFT JOIN Articulos A ON A.COD_ARTICULO=L.CODARTICULO"
            ElseIf Me.ChMostrarDetalle.Checked = True Then
                SQL += " LEFT JOIN Articulos A ON A.COD_ARTICULO=L.CODARTICULO"
            End If
            SQL += " WHERE " & Me.CondicionFase()
            ' With ChArtGenMP checked, only PT lines whose ArtGenMP equals the ArtGen of the
            ' selected MP line are shown. With no MP line selected, "0=1" leaves the grid empty
            ' rather than unfiltered.
            If Me.ChArtGenMP.Checked Then
                Dim lineaActualMp_ As String = Me.CodigoLineaActual(True, True)
                If lineaActualMp_ = "" Then
                    SQL += " AND 0=1"
                Else
                    Dim artGenMp_ As String = _MaestroMp.ValorCampo_s(lineaActualMp_, "ArtGen", False)
                    SQL += " AND L.ArtGenMP=" & artGenMp_.SQL_EntreComillas("'")
                End If
            End If
            SQL += " GROUP BY L.Linea,L.Orden,G.TipoBasico,L.ArtGen,G.Nombre,L.Nombre,L.ArtGenMP"
            If _EsPlantilla Then
                SQL += ",L.CodArticulo,L.Familia,L.TipoAnimal,A.Nombre,A.Envase,A.Halal"
            ElseIf Me.ChMostrarDetalle.Checked = True Then
                SQL += ",L.CodArticulo,L.Familia,L.TipoAnimal,A.Nombre,A.Envase,A.Halal"
            End If
            If _EsPlantilla = False Then
                If Me.ChMostrarDetalle.Checked = True Then
                    SQL += ",L.Detalle"
                End If
            End If
            ' Unless zero lines are requested, HAVING drops lines whose summed units are 0.
            If ChMostrarLineasCero.Checked = True Then

            Else
                SQL += " HAVING SUM(L.Unidades)<>0"
            End If
            SQL += " ORDER BY L.Orden,L.Linea"
            If _EsPlantilla = False Then
                If Me.ChMostrarDetalle.Checked = True Then
                    SQL += ",L.Detalle"
                End If
            End If

            Return _StrGridPT.RellenaLista(SQL)

        Catch ex As Exception
            MostrarError(ex, "")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Lists every article of the generic article in LArtGen, optionally narrowed by family and by
    ''' the line's animal type. Each article is left-joined to the detail rows already recorded for
    ''' the current phase and line.
    ''' </summary>
    Private Function RellenaListaDetalle(ByVal esMp As Boolean) As Boolean
        Try
            If Me.LArtGen.Text = "" Then
                DarMensaje("Seleccione línea")
                Return False
            End If

            Dim SQL As String = "SELECT A." & _StrP.CampoCodArticulo & " CodArticulo,A." & _StrP.CampoNombreArticulo & " Nombre"
            Dim TablaDetalle As String
            If esMp Then
                TablaDetalle = "P_OrdenProdMp"
            Else
                TablaDetalle = "P_OrdenProdPt"
            End If
            Dim condicionLinea As String = Me.CondicionFase("L")
            ' LLinea.Text is concatenated unquoted, so it has to hold a numeric line number.
            condicionLinea += " AND L.Linea=" & Me.LLinea.Text

            Dim lineaActual_ As String = Me.CodigoLineaActual(esMp, True)
            Dim tipoAnimal_ As String
            If esMp Then
                tipoAnimal_ = _MaestroMp.ValorCampo_s(lineaActual_, "TipoAnimal", False)
            Else
                tipoAnimal_ = _MaestroPt.ValorCampo_s(lineaActual_, "TipoAnimal", False)
            End If

            SQL += ",L.Detalle,L.Unidades"
            If esMp = False Then
                SQL += ",L.Destino,L.CodPedido,A.Envase,A.Halal"
            End If
            SQL += ",L.Observaciones"


            SQL += " FROM " & _StrP.TablaArticulos & " A"
            SQL += " LEFT JOIN " & TablaDetalle & " L ON L.CodArticulo=A." & _StrP.CampoCodArticulo
            SQL += " AND (" & condicionLinea & ")"
            SQL += " WHERE (A." & _StrP.CampoArtGen & "=" & _StrP.dbE.SQL.PonComillas(Me.LArtGen.Text)
            If Me.TFamilia.Text <> "" Then
                SQL += " AND A." & _StrP.CampoFamilia & "=" & _StrP.dbE.SQL.PonComillas(Me.TFamilia.Text)
            End If
            If tipoAnimal_ <> "" Then
                SQL += " AND A.TipoAnimal=" & tipoAnimal_.SQL_EntreComillas("'")
            End If
            ' The left join yields a NULL OrdenProd for articles not yet in the line, so the first
            ' branch keeps only new candidates. The OR branch adds rows already recorded, so each
            ' article appears either blank or with its stored units.
            SQL += " AND L.OrdenProd IS NULL"

            SQL += " ) OR (" & condicionLinea & ")"

            SQL += " ORDER BY A." & _StrP.CampoCodArticulo

            If SQL <> "" Then
                ' The detail manager is created once, with the layout key _campoCodigo &
                ' "Detalle".
                If _StrGridDetalle Is Nothing Then
                    _StrGridDetalle = New StrDX.XtraGridManager(Me.GridDetalle, _StrP.dbE, _campoCodigo & "Detalle", "Defecto", "")
                End If

                If _StrGridDetalle.RellenaLista(SQL) Then
                    ' Editing is allowed by column position, which follows the SELECT order: 0
                    ' CodArticulo, 1 Nombre and 2 Detalle are locked. 3 Unidades is editable, as
                    ' is 4, which is Destino for PT and Observaciones for MP.
                    _StrGridDetalle.GridV.OptionsBehavior.Editable = True
                    _StrGridDetalle.GridV.Columns(0).OptionsColumn.AllowEdit = False
                    _StrGridDetalle.GridV.Columns(1).OptionsColumn.AllowEdit = False
                    _StrGridDetalle.GridV.Columns(2).OptionsColumn.AllowEdit = False
                    _StrGridDetalle.GridV.Columns(3).OptionsColumn.AllowEdit = True
                    _StrGridDetalle.GridV.Columns(4).OptionsColumn.AllowEdit = True
                    Return True
                Else
                    Return False
                End If
            Else
                Return False
            End If
        Catch ex As Exception
            MostrarError(ex, "")
            Return False
        End Try
    End Function

End Class

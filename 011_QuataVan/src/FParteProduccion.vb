' Builds a production report form with two filtered grids and an hourly chart, all driven by the
' chosen date, order, line and check boxes. Load sets up the combos and the chart and sets
' _formCargado before the first fill. Rellenar builds a grouped SQL summary from the checked
' boxes, RellenarDetalle lists single pallet records, and DibujarGrafico redraws the chart for the
' date. RellenarTodo picks which of these runs from the active tab, and most control events call
' it or the fill methods directly. The window position and five check states are restored on Load
' and saved on closing under the key "_ParteCYE".
Imports StrTrazaCore.__Core.__Empresa.__Produccion
Imports SW
Imports DevExpress.Utils.Filtering.Internal
Imports VALRITO
Imports VALRITO.Data
Imports StrMaestroDX
Imports SL
Imports StrDX
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Repository
Imports DxFW

Public Class FParteProduccion

    ''' <summary>
    ''' Chart helper, created in Load; chart code checks it for Nothing before use and FormClosing
    ''' clears it.
    ''' </summary>
    Private _grafico As __GraficoProduccion

    ''' <summary>
    ''' Context passed to the constructor; Load closes the form when it is Nothing, and every query
    ''' uses its Db.
    ''' </summary>
    Dim _strP As __QuataVan
    ''' <summary>
    ''' Order and line passed in by the caller; when not empty, Load preselects them and locks their
    ''' combos.
    ''' </summary>
    Dim _op As String
    Dim _lineaProd_Plan As String
    ''' <summary>
    ''' Grid managers are created on first fill and reused after, so the grid and key are bound only
    ''' once.
    ''' </summary>
    Private _StrGridParte As XtraGridManager
    Private _StrGridDetalle As XtraGridManager
    ''' <summary>
    ''' Stays False until Load has set up its controls, so change events raised during setup do not
    ''' run the summary query early.
    ''' </summary>
    Private _formCargado As Boolean

    ''' <summary>
    ''' Only stores the arguments; validation and control setup wait for Load.
    ''' </summary>
    Public Sub New(strP_ As __QuataVan,
                   op_ As String, lineaProd_Plan_ As String)

        InitializeComponent()
        _strP = strP_
        _op = op_
        _lineaProd_Plan = lineaProd_Plan_

    End Sub

    Private Sub FParteProduccion_Load(sender As Object, e As EventArgs) Handles Me.Load
        Try
            ' Without a context no query can run, so the form closes at once.
            If _strP Is Nothing Then
                MsgBox("No estamos conectados")
                Me.Close()
                Return
            End If

            '-------------------
            'Fecha y Operario
            '-------------------
            ClXtraEditors.ComboBoxEdit.ComboRellenar(CoTipoFecha, {"Fecha O.P.", "Fecha prod."}, False, "Fecha O.P.", False, False, False)
            CoTipoFecha.Enabled = False
            ' Formatting Now with "d" and parsing it back gives today's date with the time part
            ' removed.
            TFecha.EditValue = CDate(Format(Now(), "d"))
            ' With a fixed order both the order and the date are locked, because the order list
            ' depends on the date.
            If _op <> "" Then
                CoOP.Enabled = False
                CoOP.EditValue = _op
                TFecha.Enabled = False
            Else
                CoOP.Enabled = True
            End If

            '------------------
            'Linea producción
            '------------------
            With _strP.Core.Empresa.ProduccionLineas
                .WinRellenaCombo(CoLinea,
                                True,
                                "{OmitirAnulados}",
                                "Orden",
                                False,
                                False,
                                _lineaProd_Plan,
                                "",
                                False)
                ' Same locking rule as for the order: a line passed in by the caller cannot be
                ' changed here.
                If _lineaProd_Plan <> "" Then
                    CoLinea.Enabled = False
                Else
                    CoLinea.Enabled = True
                End If
            End With

            ' The chart starts on today's date with the hours-based chart type; DibujarGrafico
            ' later sets the date from TFecha.
            _grafico = New __GraficoProduccion(_strP.Db,
                                                Pict1,
                                                CDate(Format(Now(), "d")),
                                                __GraficoProduccion.tiposGrafico._CajasPorHoras,
                                                "")

            SW.Form.Posicion.Recuperar(Me, "_ParteCYE", True)

            ' Set only after every control is ready, so the explicit Rellenar call below is the
            ' first summary query to run.
            _formCargado = True


            '---------------------------
            'Rellenar datos parte CYE
            '---------------------------
            Rellenar()

        Catch ex As Exception
            SW.Util.MostrarError(ex, "")
        End Try
    End Sub
    ''' <summary>
    ''' Returns True only when the grid manager reports a successful fill; an invalid date empties
    ''' the grid and returns False.
    ''' </summary>
    Private Function Rellenar() As Boolean
        Try
            If Not _formCargado Then
                Return False
            End If
            Static lastOP As String = ""

            If Not IsDate(TFecha.Text) Then
                If _StrGridParte IsNot Nothing Then
                    _StrGridParte.VaciarLista()
                End If
                Return False
            End If
            ' Each checked box appends a suffix, giving a distinct key for each combination; for
            ' example, order and article checked gives "Def_OP_ART".
            Dim campo As String = "Def"
            Dim sqlCampo As String = ""
            Dim sqlCampoAgrupamiento As String = ""
            ' Every piece starts with a comma so the pieces join in any order; Substring(1) below
            ' strips the first comma.
            If ChOrdenProd.Checked Then
                sqlCampo &= ",OPT.OrdenProd" & vbCrLf
                sqlCampoAgrupamiento = sqlCampo
                campo &= "_OP"
            End If
            If ChOrdenTrabajo.Checked Then
                sqlCampo &= ",OPT.OrdenTrabajo" & vbCrLf
                sqlCampoAgrupamiento &= ",OPT.OrdenTrabajo"
                campo &= "_OT"
            End If
            If ChFechaEntrega.Checked Then
                sqlCampo &= ",OPT.FechaEntrega, Format(OPT.FechaEntrega,'HH:mm:ss') AS HoraEntrega" & vbCrLf
                sqlCampoAgrupamiento &= ",OPT.FechaEntrega, Format(OPT.FechaEntrega,'HH:mm:ss')" & vbCrLf
                campo &= "_FE"
            End If
            If ChArticulo.Checked Then
                sqlCampo &= ",OPT.CodArticulo,A.Nombre" & vbCrLf
                sqlCampoAgrupamiento &= ",OPT.CodArticulo,A.Nombre" & vbCrLf
                campo &= "_ART"
            End If
            If ChPlataforma.Checked Then
                sqlCampo &= ",OPT.Centro,C.Nombre_Centro" & vbCrLf
                sqlCampoAgrupamiento &= ",OPT.Centro,C.Nombre_Centro" & vbCrLf

                campo &= "_PLA"
                ' Order is added only when work order, article and platform are all checked.
                If ChOrdenTrabajo.Checked AndAlso ChArticulo.Checked Then
                    sqlCampo &= ",OPT.Orden" & vbCrLf
                    sqlCampoAgrupamiento &= ",OPT.Orden" & vbCrLf
                End If
                ' Adds the route code under the alias HoraCarga, and groups by it as well.
                sqlCampo &= ",C.Cod_Ruta HoraCarga" & vbCrLf
                sqlCampoAgrupamiento &= ",C.Cod_Ruta"
            End If
            If ChEstado.Checked Then
                sqlCampo &= ",OPT.Estado" & vbCrLf
                sqlCampoAgrupamiento &= ",OPT.Estado"
                campo &= "_EST"
            End If
            If ChLineaProd.Checked Then
                sqlCampo &= ",OPT.LineaProduccion" & vbCrLf
                sqlCampoAgrupamiento &= ",OPT.LineaProduccion"
                campo &= "_LP"
            End If
            ' Adds only an aggregate, so it gives the earliest planned hour per group without
            ' adding a grouping column.
            If ChHora.Checked Then
                sqlCampo &= ",MIN(OPT.HoraPrevista) HoraInicio"
                sqlCampoAgrupamiento &= ""
                campo &= "_H"
            End If
            ' NULLIF turns a zero rate into NULL, which SUM skips instead of failing on division
            ' by zero; for example, 600 kg at 20 kg per minute adds 30 minutes.
            sqlCampo &= ",CAST(SUM(OPT.Peso_kg/NULLIF(OPT.kg_Minuto,0)) AS INT) Minutos"
            sqlCampo &= ",SUM(OPT.Pales) Pales,SUM(OPT.PalesProd) PalesProd"
            sqlCampo &= ",SUM(OPT.Cajas) Cajas,SUM(OPT.CajasProd) CajasProd"
            sqlCampo &= ",SUM(OPT.Unidades) Unidades,SUM(OPT.UnidadesProd) UnidadesProd"
            sqlCampo &= ",SUM(OPT.Unidades-OPT.UnidadesProd) UdPtes"
            sqlCampo &= ",SUM(OPT.Peso_kg) Peso_kg" & vbCrLf
            ' The totals are always appended, so the field list is never empty here; the grouping
            ' list can be empty and is trimmed only when it has content.
            sqlCampo = sqlCampo.Substring(1)
            If sqlCampoAgrupamiento <> "" Then
                sqlCampoAgrupamiento = sqlCampoAgrupamiento.Substring(1)
            End If

            Dim sql As String = "Select " & sqlCampo
            sql &= " FROM P_OrdenProdPT OPT WITH(NOLOCK)" & vbCrLf
            sql &= " JOIN P_OrdenProd OP WITH(NOLOCK) ON OP.OrdenProd=OPT.OrdenProd" & vbCrLf
            sql &= " JOIN Articulos A WITH(NOLOCK) On A.COD_ARTICULO=OPT.CodArticulo" & vbCrLf
            sql &= " LEFT JOIN TB_PEDIDOS C WITH(NOLOCK) On C.COD_PEDIDO=OPT.CodPedido" & vbCrLf
            ' The summary always filters on the order's date, whatever CoTipoFecha shows.
            sql &= " WHERE OP.Fecha=" & _strP.Db.ToSql(CDate(TFecha.Text), False) & vbCrLf

            Dim spOP As String = CoOP.Text
            If spOP <> "" Then
                spOP = VCad(spOP, "")
                sql &= " AND OPT.OrdenProd=" & _strP.Db.ToSql(spOP) & vbCrLf

            End If
            ' Empty combo text means no line filter; otherwise the combo's value, not its shown
            ' text, is used.
            If CoLinea.Text <> "" Then
                Dim spPrdLnea As String = CoLinea.EditValue.ToString
                spPrdLnea = VCad(spPrdLnea, "")
                sql &= " And OPT.LineaProduccion = " & _strP.Db.ToSql(spPrdLnea) & vbCrLf

            End If

            ' Both boxes checked means no prefix filter, neither checked means "0=1" so no rows
            ' match, and one box keeps only orders with that prefix.
            If ChCYE.Checked AndAlso ChDespiece.Checked Then
            ElseIf Not ChDespiece.Checked AndAlso Not ChCYE.Checked Then
                sql &= " AND 0=1" & vbCrLf
            ElseIf ChCYE.Checked Then
                sql &= " AND OP.OrdenProd LIKE 'OPC%'" & vbCrLf
            ElseIf ChDespiece.Checked Then
                sql &= " AND OP.OrdenProd LIKE 'OPD%'" & vbCrLf
            End If

            ' With no grouping box checked there is no GROUP BY, so the totals collapse into a
            ' single row over all matching records.
            If sqlCampoAgrupamiento <> "" Then
                sql &= " GROUP BY " & sqlCampoAgrupamiento & vbCrLf
            End If

            If _StrGridParte Is Nothing Then
                _StrGridParte = New XtraGridManager(GridParte, _strP.Db, "ParteCYE", campo, "", "", "")
            End If


            ' The same key is passed at each fill so each check combination is handled under its
            ' own key.
            If _StrGridParte.RellenaLista("ParteCYE", campo, sql, "") Then
                Return True
            Else
                Return False
            End If


        Catch ex As Exception
            SW.Util.MostrarError(ex, "")
            Return False
        End Try

    End Function
    ''' <summary>
    ''' Lists single records without grouping; unlike Rellenar it also depends on CoTipoFecha to
    ''' choose the date filter.
    ''' </summary>
    Private Function RellenarDetalle() As Boolean
        Try
            If Not IsDate(TFecha.Text) Then
                If _StrGridDetalle IsNot Nothing Then
                    _StrGridDetalle.VaciarLista()
                End If
                Return False
            End If

            Dim campo As String = "Def1"
            Dim sql As String = "E.Id,E.Cod_Palet Pale,E.Fecha_Prod FechaProduccion,E.Num_Bultos Cajas,E.Cont_ET Unidades"
            sql &= ",E.Cod_Articulo CodArticulo,A.Nombre"
            ' A zero gross weight gives a NULL net weight instead of a negative one; for example,
            ' gross 12 and tare 2 give 10, while gross 0 and tare 2 give NULL.
            sql &= ",E.Tara,E.Peso_Bruto,NULLIF(E.Peso_bruto,0)-E.Tara PesoNeto"
            sql &= ",E.ParteDestino OT"
            sql &= ",E.LineaProduccion"
            sql &= ",C.Cod_Pedido,C.COD_TERCERO Cliente,C.Nombre_Tercero NombreCliente"
            sql &= ",C.COD_CENTRO Plataforma,C.nombre_Centro NombrePlataforma"
            sql &= ",LO.Fecha AS FechaLote"

            Dim sql1 As String = "Select " & sql
            sql1 &= " FROM ELEM_RECEPCION E WITH(NOLOCK)"
            sql1 &= " JOIN Articulos A WITH(NOLOCK) On A.COD_ARTICULO=E.Cod_Articulo"
            sql1 &= " JOIN P_OrdenProd OP WITH(NOLOCK) On OP.OrdenProd=E.OPOrigen"
            sql1 &= " LEFT JOIN TB_PEDIDOS C WITH(NOLOCK) On C.COD_PEDIDO=E.Cod_Pedido_Venta"
            sql1 &= " LEFT JOIN P_Lotes LO WITH(NOLOCK) ON LO.IdLote = E.IdLoteOrigen"

            ' Index 0 filters on the order's date and index 1 on the day part of the production
            ' timestamp; no selection stops with a message and returns False.
            Select Case CoTipoFecha.SelectedIndex
                Case 0
                    sql1 &= " WHERE OP.Fecha=" & _strP.Db.ToSql(CDate(TFecha.Text), False)
                Case 1
                    sql1 &= " WHERE CAST(E.Fecha_PROD AS DATE)=" & _strP.Db.ToSql(CDate(TFecha.Text), False)
                Case Else
                    MsgBox("Seleccione tipo de fecha")
                    Return False
            End Select

            Dim spOP As String = CoOP.Text
            If spOP <> "" Then
                spOP = VCad(spOP, "")
                sql1 &= " AND E.ParteOrigen=" & _strP.Db.ToSql(spOP)
            End If

            ' Same prefix rule as in Rellenar, applied to the order joined through the record's
            ' origin order.
            If ChCYE.Checked AndAlso ChDespiece.Checked Then
            ElseIf Not ChDespiece.Checked AndAlso Not ChCYE.Checked Then
                sql1 &= " AND 0=1"
            ElseIf ChCYE.Checked Then
                sql1 &= " AND OP.OrdenProd LIKE 'OPC%'"
            ElseIf ChDespiece.Checked Then
                sql1 &= " AND OP.OrdenProd LIKE 'OPD%'"
            End If

            ' Line filter uses the combo's value, as in Rellenar, but on the record's own line
            ' column.
            If CoLinea.Text <> "" Then
                Dim spidLineaEnvasado As String = CoLinea.EditValue.ToString
                spidLineaEnvasado = VCad(spidLineaEnvasado, "")
                sql1 &= " And E.LineaProduccion=" & _strP.Db.ToSql(spidLineaEnvasado)
            End If

            If _StrGridDetalle Is Nothing Then
                _StrGridDetalle = New XtraGridManager(GridDetalle, _strP.Db, "DetalleCYE", campo, "", "", "")
            End If

            If _StrGridDetalle.RellenaLista("DetalleCYE", campo, sql1, "") Then
                Return True
            Else
                Return False
            End If

        Catch ex As Exception
            SW.Util.MostrarError(ex, "")
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Clears both grids, then saves the position and five check states; any error is ignored so
    ''' closing goes on.
    ''' </summary>
    Private Sub FParteProduccion_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Try
            If _StrGridParte IsNot Nothing Then
                _StrGridParte.VaciarLista()
            End If
            If _StrGridDetalle IsNot Nothing Then
                _StrGridDetalle.VaciarLista()
            End If
            ' The three arrays are matched by position: each control, the property to save and its
            ' current value.
            Dim ctrs() As Control = {ChOrdenTrabajo, ChFechaEntrega, ChArticulo, ChPlataforma, ChEstado}
            Dim props() As String = {"Checked", "Checked", "Checked", "Checked", "Checked"}
            Dim valores() As Object = {ChOrdenTrabajo.Checked, ChFechaEntrega.Checked, ChArticulo.Checked, ChPlataforma.Checked, ChEstado.Checked}
            DxFW.Forms.Position.Save(Me, "_ParteCYE", ctrs, props, valores, "")
            _grafico = Nothing
        Catch ex As Exception
            'NADA
        End Try
    End Sub

    ''' <summary>
    ''' Any of these grouping boxes changes the SQL shape, so the summary is rebuilt; the detail
    ''' grid does not depend on them.
    ''' </summary>
    Private Sub ChOrdenTrabajo_CheckedChanged(sender As Object, e As EventArgs) Handles ChPlataforma.CheckedChanged, ChOrdenTrabajo.CheckedChanged, ChOrdenProd.CheckedChanged, ChLineaProd.CheckedChanged, ChHora.CheckedChanged, ChFechaEntrega.CheckedChanged, ChEstado.CheckedChanged, ChArticulo.CheckedChanged
        Rellenar()
    End Sub

    ''' <summary>
    ''' F5 refreshes the active tab the same way as the refresh button, and F11 closes the form.
    ''' </summary>
    Private Sub FParteProduccion_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        Try
            Select Case e.KeyCode
                Case Keys.F5
                    RellenarTodo()

                Case Keys.F11
                    Me.Close()

            End Select
        Catch ex As Exception
            'NADA
        End Try
    End Sub

    Private Sub BCerrar_Click(sender As Object, e As EventArgs) Handles BCerrar.Click
        Try
            Me.Close()
        Catch ex As Exception
            SW.Util.MostrarError(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Sets control visibility and CoTipoFecha for the active tab, then fills only that tab's grid;
    ''' it returns True unless an exception occurs.
    ''' </summary>
    Private Function RellenarTodo() As Boolean
        Try
            LOP.Visible = True
            LLineaProduccion.Visible = True
            CoLinea.Visible = True
            ' Setting SelectedIndex to 0 raises CoTipoFecha_SelectedIndexChanged when the value
            ' changes, which calls this method again; the second pass finds it already at 0 and
            ' goes no further.
            Select Case XtraTabC.SelectedTabPageIndex
                ' The summary always uses the order date, so the date type is forced and locked.
                Case 0
                    '-----------------------------------------
                    'Página de detalle PARTE DE PRODUCCION
                    '------------------------------------------
                    CoTipoFecha.SelectedIndex = 0
                    CoTipoFecha.Enabled = False
                    Rellenar()


                Case 1
                    '----------------------------------
                    'Página detalle DE LA PRODUCCION
                    '-----------------------------------
                    CoTipoFecha.Enabled = True
                    RellenarDetalle()


                ' The chart tab hides the order label and the line label and combo; it does not
                ' redraw, since the chart has its own triggers.
                Case 2
                    '-------------------
                    'Página grafico
                    '---------------------
                    CoTipoFecha.SelectedIndex = 0
                    CoTipoFecha.Enabled = False
                    LOP.Visible = False
                    LLineaProduccion.Visible = False
                    CoLinea.Visible = False

                Case Else
                    SW.Util.DarMensaje("¿Página?")
            End Select
            Return True
        Catch ex As Exception
            SW.Util.MostrarError(ex, "")
            Return False
        End Try
    End Function

    Private Sub XtraTabC_SelectedPageChanged(sender As Object, e As DevExpress.XtraTab.TabPageChangedEventArgs) Handles XtraTabC.SelectedPageChanged
        RellenarTodo()
    End Sub
    ''' <summary>
    ''' Picks the chart type from ChGraficoPorLineas and returns False when the date is invalid, the
    ''' chart is missing or drawing throws.
    ''' </summary>
    Private Function DibujarGrafico() As Boolean
        Try

            If IsDate(TFecha.Text) Then
                If _grafico IsNot Nothing Then
                    _grafico.fecha = CDate(TFecha.Text)
                    ' Checked gives hourly boxes per line; otherwise boxes per hour are split by
                    ' platform.
                    If ChGraficoPorLineas.Checked Then

                        Return _grafico.Dibujar(__GraficoProduccion.tiposGrafico._CajasPorHoras)
                    Else

                        Return _grafico.Dibujar(__GraficoProduccion.tiposGrafico._CajasPorHorasPorPlataformas)
                    End If
                Else
                    Return False
                End If

            End If

            Return False
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' A valid date redraws the chart and reloads the order combo with that date's orders; an
    ''' invalid date empties the combo.
    ''' </summary>
    Private Sub TFecha_EditValueChanged(sender As Object, e As EventArgs) Handles TFecha.EditValueChanged

        Try
            If IsDate(TFecha.Text) Then
                DibujarGrafico()
                With _strP.OrdenesProd
                    .WinRellenaCombo(CoOP,
                                    True,
                                    "{OmitirAnulados} And Fecha=" & _strP.Db.ToSql(CDate(TFecha.Text), False),
                                    "{CampoNombre}",
                                    False,
                                    False,
                                    "",
                                    "",
                                    False)
                End With

            Else
                ClXtraEditors.ComboBoxEdit.ComboVaciar(CoOP)

            End If

            ' Both grids are refreshed whichever branch ran, so they always match the new date.
            Rellenar()
            RellenarDetalle()


        Catch ex As Exception
            ' On error the order combo is still emptied and both grids refreshed before the error
            ' is shown, so no stale rows remain.
            ClXtraEditors.ComboBoxEdit.ComboVaciar(CoOP)
            Rellenar()
            RellenarDetalle()
            SW.Util.MostrarError(ex, "")
        End Try
    End Sub
    ''' <summary>
    ''' Order and line filter both grids, so both are rebuilt when either selection changes.
    ''' </summary>
    Private Sub CoLinea_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CoLinea.SelectedIndexChanged, CoOP.SelectedIndexChanged
        Rellenar()
        RellenarDetalle()
    End Sub

    ''' <summary>
    ''' Shared by both chart buttons; only the one becoming checked redraws, not the one being
    ''' cleared.
    ''' </summary>
    Private Sub ChGraficoPorLineas_CheckedChanged(sender As Object, e As EventArgs) Handles ChGraficoPorLineas.CheckedChanged, ChGraficoPorPlataforma.CheckedChanged
        Try
            With CType(sender, CheckButton)
                If .Checked Then
                    DibujarGrafico()
                End If
            End With
        Catch ex As Exception

        End Try
    End Sub

    Private Sub BRefrescarGrafico_Click(sender As Object, e As EventArgs) Handles BRefrescarGrafico.Click
        DibujarGrafico()
    End Sub

    ''' <summary>
    ''' Passes the article text to the chart as a filter and redraws at once.
    ''' </summary>
    Private Sub TArticulo_EditValueChanged(sender As Object, e As EventArgs) Handles TArticulo.EditValueChanged
        Try
            If _grafico IsNot Nothing Then
                _grafico.filtroArticulo = TArticulo.Text
                DibujarGrafico()
            End If
        Catch ex As Exception
            'NADA
        End Try
    End Sub

    Private Sub LLineaProduccion_Click(sender As Object, e As EventArgs) Handles LLineaProduccion.Click
    End Sub

    ''' <summary>
    ''' Double-clicking the line label unlocks the order and line combos that Load may have locked
    ''' and clears the order; the date stays locked.
    ''' </summary>
    Private Sub LLineaProduccion_DoubleClick(sender As Object, e As EventArgs) Handles LLineaProduccion.DoubleClick
        CoOP.Enabled = True
        CoOP.EditValue = ""
        CoLinea.Enabled = True
    End Sub

    Private Sub BRefrescar_Click(sender As Object, e As EventArgs) Handles BRefrescar.Click
        RellenarTodo()
    End Sub

    ''' <summary>
    ''' The date type changes the detail query, so the active tab is refilled.
    ''' </summary>
    Private Sub CoTipoFecha_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CoTipoFecha.SelectedIndexChanged
        RellenarTodo()
    End Sub
End Class

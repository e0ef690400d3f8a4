' Drives a raw-material stock planning form: it fills a stock grid and a PLU summary grid with SQL
' built from the on-screen controls, and it updates sales order and planned date on stock
' elements. On load it sets default filters. F5 or the toolbar runs RehacerListas, which refills
' the stock grid and then the PLU grid. Both queries take their WHERE clause from DimeFiltro, so
' the two grids always show the same stock subset. Each grid manager is created on the first fill
' and its layout is saved in Cerrar. The row-level updaters read RaAgrupacionStock to decide how a
' selected row maps to element IDs.
Imports StrExtensiones

Partial Public Class FrmPlanMateriaPrima
    Inherits DevExpress.XtraEditors.XtraForm

#Region "Funcionalidad principal"

    '--------------------------------------------------------------------------------------------------------------------------------------
    '--------------------------------------------------------------------------------------------------------------------------------------
    Public Sub New(ByVal strP_ As __QuataVan)

        ' Llamada necesaria para el diseñador.
        InitializeComponent()

        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().
        _strP = strP_

    End Sub
    '--------------------------------------------------------------------------------------------------------------------------------------
    '--------------------------------------------------------------------------------------------------------------------------------------
    Private Sub FrmPlanMateriaPrima_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Any failure here, such as a missing configuration parameter or image, is swallowed. The
        ' form still opens with the designer defaults in those fields.
        Try
            ' The default end date is six days after today, so the range covers a week that
            ' includes today. It is written as text in day/month/year form.
            TFechaHasta.Text = Format(DateAdd(DateInterval.Day, 6, Now), "dd/MM/yyyy")
            ' The default article type and chamber come from configuration. DimeFiltro later turns
            ' them into the query filters.
            TTipo.Text = _strP.Core.ParametroConfiguracion("MP_TipoArtDefecto", False)
            TCamara.Text = _strP.Core.ParametroConfiguracion("MP_UbicaDefecto", False)
            ' BANDERAS
            _strP.Core.Conexion.Imagenes.ColocarImagenSvg(BForzarTubo, "Pipe", DevExpress.XtraEditors.ImageLocation.MiddleLeft, New Size(25, 25))

        Catch ex As Exception

        End Try
    End Sub


    '--------------------------------------------------------------------------------------------------------------------------------------
    '--------------------------------------------------------------------------------------------------------------------------------------
    Private Sub BBI_Cerrar_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BBI_Cerrar.ItemClick
        ' The form is closed through Cerrar rather than Me.Close directly, so the grid layouts are
        ' saved first.
        Cerrar()
    End Sub

    '--------------------------------------------------------------------------------------------------------------------------------------
    '--------------------------------------------------------------------------------------------------------------------------------------
    Private Sub FrmPlanMateriaPrima_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        ' Exceptions from the refresh or the button toggle are ignored so that a key press never
        ' breaks the form.
        Try
            Select Case e.KeyCode
                Case Keys.F5
                    ' F5 rebuilds both lists, the same as the toolbar refresh button.
                    RehacerListas()
            End Select

            '---LIMPIEZA DE FICHAS CON CTRL KEYDOWN ---
            If e.Control Then HabilitarBotonesLimpiar(True)

        Catch ex As Exception

        End Try

    End Sub  '   FrmPlanMateriaPrima_KeyDown


    '--------------------------------------------------------------------------------------------------------------------------------------
    '--------------------------------------------------------------------------------------------------------------------------------------
    Private Sub FrmPlanMateriaPrima_KeyUp(sender As Object, e As KeyEventArgs) Handles Me.KeyUp

        '--- LIMPIEZA DE FICHAS CON CTRLKEYUP ---
        If e.KeyCode = Keys.ControlKey Then
            ' abre boton Plu's sin control de importes para que se puedan borrar
            HabilitarBotonesLimpiar(False)
        End If

    End Sub

    ''' <summary>
    ''' KeyDown calls this with True whenever Ctrl is part of a key press, and KeyUp of the Ctrl key
    ''' calls it with False. The two action buttons therefore show the salmon "Limpiar" captions
    ''' only while Ctrl is held. Repeated calls during key repeat set the same values again, so they
    ''' are harmless.
    ''' </summary>
    Private Function HabilitarBotonesLimpiar(limpiar As Boolean) As Boolean
        Try


            If limpiar Then
                BAsignarPluMan.Appearance.BackColor = Color.LightSalmon
                BAsignarPluMan.Text = "Limpiar PLU"
                BForzarTubo.Appearance.BackColor = Color.LightSalmon
                BForzarTubo.Text = "Limpiar Tubo"
            Else
                ' Color.Empty drops the explicit back colour, so the buttons return to the skin's
                ' normal appearance.
                BAsignarPluMan.Appearance.BackColor = Color.Empty
                BAsignarPluMan.Text = "Asignar PLU manual"
                BForzarTubo.Appearance.BackColor = Color.Empty
                BForzarTubo.Text = "Forzar Tubo"
            End If
            ' The True/False result only reports whether setting the appearance threw. The key
            ' handlers ignore it.
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    '--------------------------------------------------------------------------------------------------------------------------------------
    '--------------------------------------------------------------------------------------------------------------------------------------
    Private Function Cerrar() As Boolean
        Try
            ' A grid manager exists only once its list has been filled, so these checks let the
            ' form close before any data was loaded. The layout is saved before Me.Close, while
            ' the grids still exist.
            If _strGridStock IsNot Nothing Then _strGridStock.GuardarLayout()
            If _strGridStockPlu IsNot Nothing Then _strGridStockPlu.GuardarLayout()
            If _strGridNecesidades IsNot Nothing Then _strGridNecesidades.GuardarLayout()
            Me.Close()
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    '--------------------------------------------------------------------------------------------------------------------------------------
    '--------------------------------------------------------------------------------------------------------------------------------------
    Private Function RehacerListas() As Boolean
        ' The stock grid is filled before the PLU grid. Each fill catches and shows its own errors
        ' and returns False, so a failed stock query does not stop the PLU refresh. Their results
        ' are not checked here.
        Try
            '---  PESTAÑA STOCK  ---------------------------------------------------------------------------------------------------------
            RellenaStock()
            RellenaStockPlu()
            Return True
        Catch ex As Exception
            SW.Util.MostrarError(ex, "")
            Return False
        End Try
    End Function



#End Region 'Funcionalidad principal
#Region "Stock"
    '--------------------------------------------------------------------------------------------------------------------------------------
    '--------------------------------------------------------------------------------------------------------------------------------------
    Private Function RellenaStock() As Boolean
        Try
            '---  Creo el XtraGridManager --------------------------------------------------------------------------------------------------------
            Dim tabla As String = "PlanMpStock"
            ' The layout key starts as "Def" plus the grouping index, for example "Def2" for
            ' brands. The grouped branch below can append suffixes, so each column set keeps its
            ' own saved layout.
            Dim grid As String = "Def" & RaAgrupacionStock.SelectedIndex.ToString       ' GridStock, GridDestareStock
            ' The manager is built only once. Later calls pass the current layout key to
            ' RellenaLista instead of rebuilding the manager.
            If _strGridStock Is Nothing Then _strGridStock = New StrDX.XtraGridManager(GridStock, _strP.Db, tabla, grid, "", "", "")

            '---  Relleno el grid  ---------------------------------------------------------------------------------------------------------
            Dim sql As String = "SELECT" & vbCrLf

            ' Index 0 gives one row per stock element, with its Id and full traceability data.
            ' Index 1 aggregates by palet (SSCC) and article. Index 2 aggregates by article only.
            ' The constant "1 Registros" keeps the Registros column in per-element mode, where the
            ' grouped modes use COUNT.
            Select Case RaAgrupacionStock.SelectedIndex
                Case 0 ' -- Palets
                    sql &= " P.Id,P.COD_PALET SSCC,P.COD_ARTICULO CodArticulo,A.Nombre" & vbCrLf
                    ' Grupo prefers the group of the article of the reserved tube (GL_PT) and
                    ' falls back to the raw-material article's group (GL).
                    sql &= ",COALESCE(GL_Pt.Grupo, GL.Grupo) AS Grupo,GL.Grupo AS GrupoMp,GL_PT.Grupo AS GrupoPt" & vbCrLf
                    sql &= ",GL_V1.Grupo AS Venta1,GL_V2.Grupo AS Venta2, GL_V3.Grupo AS Venta3, A.Estado" & vbCrLf
                    sql &= ",A.ArtGen Generico,A.Tipo_Articulo Tipo,A.Clase,A.Familia" & vbCrLf
                    sql &= ",P.NetoDestino Neto,1 Registros,P.NumPalets Palets,P.NumCajas Cajas,P.NumUnidades Unidades" & vbCrLf
                    ' NULLIF turns zero units into NULL, so PesoMedio becomes NULL instead of
                    ' raising a divide-by-zero error. For example, 250 net over 40 units gives
                    ' 6.25.
                    sql &= ",ROUND(P.NetoDestino / NULLIF(P.NumUnidades,0),2) AS PesoMedio" & vbCrLf
                    sql &= ",P.CodArticuloFinal PLU,AP.Nombre NombrePlu,P.UtilidadDesde,P.UtilidadHasta,P.FechaPrevista" & vbCrLf
                    sql &= ",P.COD_PEDIDO_VENTA PedidoVenta,P.Marca" & vbCrLf
                    sql &= ",COALESCE(P.FechaEnvasado,P.Fecha_Prod) FechaProduccion" & vbCrLf
                    ' This is the ISO week of the packing date, or of the production date when
                    ' there is no packing date. The same fallback is used for DiasLote.
                    sql &= ",DATEPART(ISO_WEEK, COALESCE(P.FechaEnvasado,P.Fecha_Prod)) As SemanaProduccion" & vbCrLf
                    sql &= ",P.FechaRec FechaRecepcion" & vbCrLf
                    sql &= ",P.LoteOrigen Lote,P.Lote2Origen Lote2, P.CC" & vbCrLf
                    ' Ageing is counted in whole days from slaughter to the server's current date.
                    sql &= ",DATEDIFF(DAY,P.FECHA_MATANZA,GETDATE()) As DiasMaduracion" & vbCrLf
                    sql &= ",DATEDIFF(DAY,COALESCE(P.FechaEnvasado,P.Fecha_Prod),GETDATE()) As DiasLote" & vbCrLf
                    sql &= ",P.Pais_Origen PaisOrigen,P.PAIS_CRIANZA PaisCrianza" & vbCrLf
                    sql &= ",P.Pais_SACRIFICIO PaisSacrificio,P.NRS_Matadero NrsSacrificio" & vbCrLf
                    sql &= ",P.Pais_Despiece PaisDespiece,P.NRS_Despiece NrsDespiece" & vbCrLf
                    sql &= ",P.Proveedor,T.NOMBRE NombreProveedor,C.Fecha_Cierre FechaCierre,C.COD_PEDIDO CodPedido" & vbCrLf
                    sql &= ",C.Ref_Tercero AlbaranProveedor" & vbCrLf
                    sql &= ",TB.Tubo, TB.Nombre AS NombreTubo" & vbCrLf
                Case 1  '---Articulos
                    sql &= " P.COD_PALET SSCC,P.COD_ARTICULO CodArticulo,A.Nombre" & vbCrLf
                    sql &= ",COALESCE(GL_Pt.Grupo, GL.Grupo) AS Grupo" & vbCrLf
                    sql &= ",GL_V1.Grupo AS Venta1,GL_V2.Grupo AS Venta2, GL_V3.Grupo AS Venta3, A.Estado" & vbCrLf
                    ' In the grouped modes every quantity is summed. Registros counts the element
                    ' rows that were merged into each output row.
                    sql &= ",A.ArtGen Generico,A.Tipo_Articulo Tipo,A.Clase,A.Familia,SUM(P.NetoDestino) Neto,COUNT(ID) Registros,SUM(P.NumPalets) Palets,SUM(P.NumCajas) Cajas,SUM(P.NumUnidades) Unidades" & vbCrLf
                    sql &= ",ROUND(SUM(P.NetoDestino) / NULLIF(SUM(P.NumUnidades),0),2) AS PesoMedio" & vbCrLf
                    ' PLU columns are added only when requested. When they are, the join flag
                    ' below adds them to the GROUP BY, and the date columns are collapsed with MAX
                    ' and MIN so they stay valid in the aggregation.
                    If ChStockPlu.Checked Then
                        sql &= ",P.CodArticuloFinal PLU,AP.Nombre NombrePlu" & vbCrLf
                        ' The latest utility start and the earliest utility end give the window
                        ' that all merged rows share. The planned date shown is the latest one.
                        sql &= ",MAX(P.UtilidadDesde) UtilidadDesde_max,MIN(P.UtilidadHasta) UtilidadHasta_min,MAX(P.FechaPrevista) FechaPrevista_max" & vbCrLf
                    End If
                    If ChStockMarca.Checked Then sql &= ",P.Marca" & vbCrLf

                Case 2 ' Marcas
                    sql &= " P.COD_ARTICULO CodArticulo,A.Nombre" & vbCrLf
                    sql &= ",COALESCE(GL_Pt.Grupo, GL.Grupo) AS Grupo" & vbCrLf
                    sql &= ",GL_V1.Grupo AS Venta1,GL_V2.Grupo AS Venta2, GL_V3.Grupo AS Venta3, A.Estado" & vbCrLf
                    sql &= ",A.ArtGen Generico,A.Tipo_Articulo Tipo,A.Clase,A.Familia,SUM(P.NetoDestino) Neto,COUNT(ID) Registros,SUM(P.NumPalets) Palets,SUM(P.NumCajas) Cajas,SUM(P.NumUnidades) Unidades" & vbCrLf
                    sql &= ",ROUND(SUM(P.NetoDestino) / NULLIF(SUM(P.NumUnidades),0),2) AS PesoMedio" & vbCrLf
                    If ChStockPlu.Checked Then
                        sql &= ",P.CodArticuloFinal PLU,AP.Nombre NombrePlu" & vbCrLf
                        sql &= ",MAX(P.UtilidadDesde) UtilidadDesde_max,MIN(P.UtilidadHasta) UtilidadHasta_min,MAX(P.FechaPrevista) FechaPrevista_max" & vbCrLf
                    End If
                    If ChStockMarca.Checked Then sql &= ",P.Marca" & vbCrLf
            End Select
            ' Camara is the first four characters of the location code, for example "C01A-05"
            ' becomes "C01A". It is selected in every mode, and the grouped modes also group and
            ' order by it.
            sql &= ",LEFT(P.COD_UBICACION,4) Camara" & vbCrLf
            ' PedidoPreasignado is 1 when the element already carries a sales order. It is grouped
            ' too, so reserved and free stock never merge into one row.
            sql &= ",CAST(Case When P.COD_PEDIDO_VENTA Is NULL Then 0 Else 1 End As BIT) PedidoPreasignado" & vbCrLf

            ' The element table name comes from company configuration, not from a fixed name.
            sql &= " FROM " & _strP.Core.Empresa.ProduccionElementos.Tabla & " P With(NOLOCK)" & vbCrLf
            sql &= " JOIN ARTICULOS A  With(NOLOCK) On A.COD_ARTICULO=P.COD_ARTICULO" & vbCrLf
            Select Case RaAgrupacionStock.SelectedIndex
                Case 0
                    ' Supplier and receipt headers are joined only in per-element mode, because
                    ' only that column list uses T and C.
                    sql &= " LEFT JOIN TB_TERCEROS T With(NOLOCK) On T.COD_TERCERO=P.PROVEEDOR" & vbCrLf
                    sql &= " LEFT JOIN TB_ALBC_CAB C With(NOLOCK) On C.COD_PEDIDO=P.CodPedidoCompra" & vbCrLf
            End Select
            ' The group type used for the raw-material group is configurable and is quoted before
            ' it is put into the SQL.
            Dim agrupAsignar As String = _strP.Core.ParametroConfiguracion("AgrupAsignarMP", False)
            sql &= " LEFT JOIN UT_GruposLin GL With(NOLOCK) On GL.Codigo = A.COD_ARTICULO And GL.TipoGrupo = " & Extensiones.SQL_EntreComillas(agrupAsignar, "'") & vbCrLf
            sql &= " LEFT JOIN UT_GruposLin GL_V1 With(NOLOCK) On GL_V1.Codigo = A.COD_ARTICULO And GL_V1.TipoGrupo = 'VENTA_CLAS_1'" & vbCrLf
            sql &= " LEFT JOIN UT_GruposLin GL_V2 WITH(NOLOCK) ON GL_V2.Codigo = A.COD_ARTICULO AND GL_V2.TipoGrupo = 'VENTA_CLAS_2'" & vbCrLf
            sql &= " LEFT JOIN UT_GruposLin GL_V3 WITH(NOLOCK) ON GL_V3.Codigo = A.COD_ARTICULO AND GL_V3.TipoGrupo = 'VENTA_CLAS_3'" & vbCrLf

            Dim join As Boolean = False
            ' The AP join is added only if some selected column uses AP. This is detected by
            ' searching the SQL text for ",AP.", which is always true in mode 0 and true in modes
            ' 1–2 only with the PLU option checked. Renaming that alias or removing its leading
            ' comma would silently drop the join.
            If InStr(sql, ",AP.") > 0 Then
                join = True
                sql &= " LEFT JOIN ARTICULOS AP WITH(NOLOCK) ON AP.COD_ARTICULO=P.CodArticuloFinal" & vbCrLf
            End If

            ' --- Reservas de tubos
            sql &= " LEFT JOIN P_TubosReservas R WITH(NOLOCK) ON R.IdElemento = P.ID" & vbCrLf
            ' The chain goes element, then reservation, then tube, so each stock element shows the
            ' tube it is reserved for. GL_PT then reads the group of that tube's article.
            sql &= " LEFT JOIN P_Tubos TB WITH(NOLOCK) ON TB.IdTubo = R.IdTubo" & vbCrLf
            Dim agrupAsignarPt As String = _strP.Core.ParametroConfiguracion("AgrupAsignarMpPt", False)
            sql &= " LEFT JOIN UT_GruposLin GL_PT With(NOLOCK) On GL_PT.Codigo = TB.CodArticulo And GL_PT.TipoGrupo = " & Extensiones.SQL_EntreComillas(agrupAsignarPt, "'") & vbCrLf

            ' The WHERE clause is shared with RellenaStockPlu, so filter changes must stay valid
            ' for both queries.
            sql &= " WHERE " & DimeFiltro()

            ' This GROUP BY must repeat every non-aggregated expression selected above for modes 1
            ' and 2. Adding a column there without adding it here makes the query fail.
            Select Case RaAgrupacionStock.SelectedIndex
                Case 1 To 2  '---Articulos, Marcas
                    sql &= " GROUP BY "
                    ' SSCC is grouped only when aggregating by articles, which is why mode 2 rows
                    ' have no SSCC.
                    If RaAgrupacionStock.SelectedIndex = 1 Then sql &= "P.COD_PALET," & vbCrLf
                    sql &= "P.COD_ARTICULO,A.Nombre,COALESCE(GL_Pt.Grupo, GL.Grupo),GL_V1.Grupo,GL_V2.Grupo,GL_V3.Grupo,A.Estado,A.ArtGen,A.Tipo_Articulo,A.Clase,A.Familia,LEFT(P.COD_UBICACION,4)" & vbCrLf
                    sql &= ",CAST(CASE WHEN P.COD_PEDIDO_VENTA IS NULL THEN 0 ELSE 1 END AS BIT)" & vbCrLf
                    If join Then
                        sql &= ",P.CodArticuloFinal,AP.Nombre" & vbCrLf
                        ' In Visual Basic CInt(True) is -1, so Math.Abs turns it into 1. Because
                        ' join is true here only with PLU checked, the suffix is always "1". For
                        ' example, mode 1 with PLU and brand gives the key "Def11M".
                        grid &= Math.Abs(CInt(ChStockPlu.Checked)).ToString
                    End If
                    If ChStockMarca.Checked Then
                        sql &= ",P.Marca" & vbCrLf
                        ' Adding the brand column appends "M" to the key, so that variant loads
                        ' its own layout.
                        grid &= "M"
                    End If
                    ' Only the grouped modes are ordered, by chamber and then by palet in mode 1.
                    ' Per-element rows keep the server's order.
                    sql &= " ORDER BY LEFT(P.COD_UBICACION,4)" & vbCrLf
                    If RaAgrupacionStock.SelectedIndex = 1 Then sql &= ",P.COD_PALET" & vbCrLf
            End Select

            ' The table name and layout key passed here decide which saved layout the grid uses
            ' for this column set.
            Return _strGridStock.RellenaLista(tabla, grid, sql, "")

        Catch ex As Exception
            SW.Util.MostrarError(ex, "")
            Return False
        End Try

    End Function   ' RellenaStock

    '--------------------------------------------------------------------------------------------------------------------------------------
    '--------------------------------------------------------------------------------------------------------------------------------------
    Private Function DimeFiltro() As String
        ' Every query is limited to elements whose destination is 'Almacen'. The chamber, type and
        ' class text boxes then add conditions, with ';' given as the value separator and " AND "
        ' as the joiner.
        Dim r As String = "P.Destino='Almacen'" & vbCrLf
        ' The chamber filter uses the full column name with no alias, while type and class use
        ' alias "A". Every caller must therefore join ARTICULOS as A, which both list queries do.
        r &= _strP.Core.Db.GetSqlFilter("", "P.COD_UBICACION", TCamara.Text, VALRITO.Types.Type_.BasicDataTypes.Texts, True, ";"c, " AND ") & vbCrLf
        r &= _strP.Db.GetSqlFilter("A", "TIPO_ARTICULO", TTipo.Text, VALRITO.Types.Type_.BasicDataTypes.Texts, False, ";"c, " AND ") & vbCrLf
        r &= _strP.Db.GetSqlFilter("A", "Clase", TClase.Text, VALRITO.Types.Type_.BasicDataTypes.Texts, False, ";"c, " AND ") & vbCrLf
        ' Unless reserved stock is shown, elements that already have a sales order are excluded.
        ' In that case PedidoPreasignado is always 0.
        If Not ChVerReservas.Checked Then r &= " AND P.COD_PEDIDO_VENTA IS NULL" & vbCrLf

        Return r

    End Function

    '--------------------------------------------------------------------------------------------------------------------------------------
    '--------------------------------------------------------------------------------------------------------------------------------------
    Private Function RellenaStockPlu() As Boolean
        Try
            '---  Creo el XtraGridManager --------------------------------------------------------------------------------------------------------
            Dim tabla As String = "PlanMpStockPlu"
            ' The PLU grid uses the same key scheme, keyed by the stock grouping index, even
            ' though this query does not depend on that index.
            Dim grid As String = "Def" & RaAgrupacionStock.SelectedIndex.ToString       ' GridStock, GridDestareStock
            If _strGridStockPlu Is Nothing Then _strGridStockPlu = New StrDX.XtraGridManager(GridStockPLU, _strP.Db, tabla, grid, "", "", "")

            '---  Relleno el grid  ---------------------------------------------------------------------------------------------------------
            Dim sql As String = "SELECT" & vbCrLf
            ' One row per final PLU, with quantities summed over all filtered elements that carry
            ' that PLU.
            sql &= " P.CodArticuloFinal PLU,A2.Nombre NombrePlu" & vbCrLf
            sql &= ",SUM(P.NetoDestino) Neto,COUNT(ID) Registros,SUM(P.NumPalets) Palets,SUM(P.NumCajas) Cajas,SUM(P.NumUnidades) Unidades" & vbCrLf
            ' Rendimiento is UTIL_CORTE times 100, with 0 or NULL treated as 1. So 0.85 gives 85,
            ' and 0 gives 100.
            sql &= ",(COALESCE(NULLIF(A.UTIL_CORTE,0),1))*100 Rendimiento" & vbCrLf

            sql &= " FROM " & _strP.Core.Empresa.ProduccionElementos.Tabla & " P WITH(NOLOCK)" & vbCrLf
            sql &= " LEFT JOIN ARTICULOS A WITH(NOLOCK) ON A.COD_ARTICULO=P.Cod_Articulo" & vbCrLf
            sql &= " LEFT JOIN ARTICULOS A2 WITH(NOLOCK) ON A2.COD_ARTICULO=P.CodArticuloFinal" & vbCrLf

            sql &= " WHERE " & DimeFiltro()

            ' The yield expression is part of the grouping, so one PLU splits into several rows
            ' when its source articles have different UTIL_CORTE values.
            sql &= " GROUP BY P.CodArticuloFinal,A2.Nombre,COALESCE(NULLIF(A.UTIL_CORTE,0),1)" & vbCrLf

            Return _strGridStockPlu.RellenaLista(tabla, grid, sql, "")

        Catch ex As Exception
            SW.Util.MostrarError(ex, "")
            Return False
        End Try

    End Function   ' RellenaStockPlu

    '--------------------------------------------------------------------------------------------------------------------------------------
    '--------------------------------------------------------------------------------------------------------------------------------------
    Private Sub BBI_RehacerLista_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BBI_RehacerLista.ItemClick
        RehacerListas()
    End Sub


    '--------------------------------------------------------------------------------------------------------------------------------------
    '--------------------------------------------------------------------------------------------------------------------------------------
    Private Sub RaAgrupacionStock_SelectedIndexChanged(sender As Object, e As EventArgs) Handles RaAgrupacionStock.SelectedIndexChanged
        ' The PLU and brand options appear only for the grouped modes, because the per-element
        ' query ignores them. Only the stock grid is refilled. The PLU grid does not depend on the
        ' grouping. Errors are ignored.
        Try
            Select Case RaAgrupacionStock.SelectedIndex
                Case 0
                    ChStockPlu.Visible = False
                Case 1, 2
                    ChStockPlu.Visible = True
            End Select
            ChStockMarca.Visible = ChStockPlu.Visible
            RellenaStock()
        Catch ex As Exception

        End Try
    End Sub


    '--------------------------------------------------------------------------------------------------------------------------------------
    '--------------------------------------------------------------------------------------------------------------------------------------
    Private Sub ChStockMostrarPlu_CheckedChanged(sender As Object, e As EventArgs) Handles ChStockPlu.CheckedChanged
        ' Changing the PLU option changes the column set and the layout key, so the stock grid is
        ' rebuilt at once.
        RellenaStock()
    End Sub

    '--------------------------------------------------------------------------------------------------------------------------------------
    '--------------------------------------------------------------------------------------------------------------------------------------
    Private Sub LStock_Click(sender As Object, e As EventArgs) Handles LStock.Click
        ' Clicking the section label refreshes just that grid.
        RellenaStock()
    End Sub

    '--------------------------------------------------------------------------------------------------------------------------------------
    '--------------------------------------------------------------------------------------------------------------------------------------
    Private Sub LStockPlu_Click(sender As Object, e As EventArgs) Handles LStockPlu.Click
        RellenaStockPlu()
    End Sub

#End Region 'Stock

#Region "Asignacion de Plus"

    ''' <summary>
    ''' Devuelve el SQL para sacar las PLU a las que corresponde un CodArticuloMP
    ''' </summary>
    ''' <param name="codArticuloMP"></param>
    ''' <param name="soloPorcRepartoMayorCero"></param>
    ''' <returns></returns>
    Private Function SQL_Plu(ByVal codArticuloMP As String, Optional soloPorcRepartoMayorCero As Boolean = False) As String
        ' The query returns the output articles of current ('Vigente') formulas whose input is the
        ' given raw-material article, with their ageing ranges, empty-time ranges and distribution
        ' percentage.
        Dim sql As String = ""

        sql &= "SELECT DISTINCT F.CodArticuloOUT AS CodArticulo, F.NombreOUT AS Nombre" & vbCrLf
        ' The COALESCE calls replace missing limits and percentages with 0, so callers always read
        ' numbers.
        sql &= "      ,COALESCE(F.DiasMadMin,0) AS DiasMadMin, COALESCE(F.DiasMadMax,0) AS DiasMadMax" & vbCrLf
        sql &= "      ,COALESCE(F.DiasVacioMin,0) AS DiasVacioMin, COALESCE(F.DiasVacioMax,0) AS DiasVacioMax" & vbCrLf
        sql &= "      ,COALESCE(F.PorcReparto,0) AS PorcReparto" & vbCrLf
        sql &= "FROM V_Formulas F" & vbCrLf
        sql &= "WHERE F.Estado = 'Vigente' AND F.CodArticuloIN = " & codArticuloMP.SQL_EntreComillas("'") & vbCrLf
        ' Within each formula type, formula and version, only the output lines with the largest
        ' output quantity are kept. Ties keep all of them, and DISTINCT removes duplicates that
        ' arise when several versions give the same output.
        sql &= "  AND F.Cantidad_OUT IN (SELECT MAX(AUX.Cantidad_OUT) FROM V_Formulas AUX WHERE AUX.TipoFormula = F.TipoFormula AND AUX.Formula = F.Formula AND AUX.Version = F.Version)" & vbCrLf
        If soloPorcRepartoMayorCero Then sql &= "  AND F.PorcReparto>0" & vbCrLf

        Return sql

    End Function

    Private Function DT_RepartoPlu(ByVal codArticuloMP As String) As DataTable

        ' The query first looks only for PLUs with a positive distribution share. If that returns
        ' Nothing or no rows, it runs again without the restriction, so zero-share PLUs come back
        ' only when no formula gives a share. The result can still be Nothing or empty.
        Dim sql As String = SQL_Plu(codArticuloMP, True)
        Dim dtPlus As DataTable = _strP.Db.GetDataTable(sql, "Table", VALRITO.Data.DataTableMethods.DataAdapter, CommandBehavior.CloseConnection)
        If dtPlus Is Nothing OrElse dtPlus.Rows.Count = 0 Then
            sql = SQL_Plu(codArticuloMP, False)
            dtPlus = _strP.Db.GetDataTable(sql, "Table", VALRITO.Data.DataTableMethods.DataAdapter, CommandBehavior.CloseConnection)
        End If
        Return dtPlus


    End Function

#End Region '   Asignacion de Plus

#Region "Acciones sobre stock de MP"

#Region "Funciones BBDD elementos individuales"

    ''' <summary>
    ''' Asigna un CodPedido a un ID de PLanMateriaPrima
    ''' </summary>
    ''' <param name="id"></param>
    ''' <param name="codPedido"></param>
    ''' <returns></returns>
    Private Function AsignarCodPedido(ByVal id As String, ByVal codPedido As String) As Boolean
        Dim sql As String
        ' The update targets the table given by TablaElementos, matching one element by ID. Both
        ' values are quoted, and the result is whatever Execute reports.
        sql = "UPDATE " & _strP.Core.Empresa.TablaElementos & ""
        sql &= " SET COD_PEDIDO_VENTA=" & codPedido.SQL_EntreComillas
        sql &= " WHERE ID=" & id.SQL_EntreComillas
        If _strP.Core.Db.Execute(sql) Then Return True Else Return False
    End Function

    Private Function AsignarFechaPrevista(ByVal id As String, ByVal fechaPrevista As Date) As Boolean
        Dim sql As String
        sql = "UPDATE " & _strP.Core.Empresa.TablaElementos & ""
        ' The date literal is produced by the database helper, so its format matches the
        ' connection rather than the local culture.
        sql &= " SET FechaPrevista=" & _strP.Core.Db.ToSql(fechaPrevista)
        sql &= " WHERE ID=" & id.SQL_EntreComillas
        If _strP.Core.Db.Execute(sql) Then Return True Else Return False
    End Function
#End Region '   Funciones BBDD elementos individuales

#Region "Funciones sobre DataTable o Listview"

    ''' <summary>
    ''' Recorre las selecciones del XtraGridManager y asigna fechaPrevista 
    ''' </summary>
    ''' <param name="dtSel"></param>
    ''' <returns></returns>
    Private Function AsignarFechaPrevista(ByVal dtSel As DataTable, ByVal codArticulo As String, ByVal fechaPrevista As Date, Optional ByRef cont As Integer = 0) As Boolean
        ' cont is reset and then counts only the element updates that succeeded. An empty
        ' codArticulo matches every selected row.
        cont = 0

        ' --- selecciono todos los elementos del la selección que sean del mismo sabor que codArticulo
        For Each dra As DataRow In dtSel.Rows

            Dim art As String = dra("CodArticulo").ToString
            If art = codArticulo OrElse codArticulo = "" Then
                ' --- segun agrupacicion de la seleccion, tengo que sacar los elementos con el mismo PLUS
                Select Case RaAgrupacionStock.SelectedIndex
                    Case 0  ' --- por ID
                        Dim id As String = dra("Id").ToString
                        If AsignarFechaPrevista(id, fechaPrevista) Then cont += 1
                    Case 1  ' --- por SSCC
                        Dim sscc As String = dra("SSCC").ToString
                        ' Every ID in the returned table is updated, and the code does not check
                        ' the article again for these elements.
                        Dim dt As DataTable = _strP.Core.Empresa.ProduccionAgrupaciones.DimeElementos(sscc, StrTrazaCore.__Core.__Empresa.__ProduccionAgrupaciones.TipoAgrupaciones.Palet, "", "ID", 0)
                        If dt IsNot Nothing Then
                            For Each dr As DataRow In dt.Rows
                                Dim id As String = dr("ID").ToString
                                If AsignarFechaPrevista(id, fechaPrevista) Then cont += 1
                            Next
                        End If
                    Case Else
                        ' Mode 2 rows have neither an Id nor an SSCC, so the method stops with
                        ' False. Rows already processed stay updated, and cont reflects them.
                        Return False
                End Select

            End If

        Next

        ' True means that the loop finished, not that every update succeeded. Callers should
        ' compare cont with what they expected.
        Return True

    End Function

    ''' <summary>
    ''' Recorre las selecciones del XtraGridManager y asigna codPedido 
    ''' </summary>
    ''' <param name="dtSel"></param>
    ''' <returns></returns>
    Private Function AsignarCodPedido(ByVal dtSel As DataTable, ByVal codArticulo As String, ByVal codPedido As String, Optional ByRef cont As Integer = 0) As Boolean
        ' This method follows the same rules as the planned-date version: cont is reset, an empty
        ' article matches every row, and the mode decides how rows map to element IDs.
        cont = 0

        ' --- selecciono todos los elementos del la selección que sean del mismo sabor que codArticulo
        For Each dra As DataRow In dtSel.Rows

            Dim art As String = dra("CodArticulo").ToString
            If art = codArticulo OrElse codArticulo = "" Then
                ' --- segun agrupacicion de la seleccion, tengo que sacar los elementos con el mismo PLUS
                Select Case RaAgrupacionStock.SelectedIndex
                    Case 0  ' --- por ID
                        Dim id As String = dra("Id").ToString
                        If AsignarCodPedido(id, codPedido) Then cont += 1
                    Case 1  ' --- por SSCC
                        Dim sscc As String = dra("SSCC").ToString
                        ' Every element of the palet receives the sales order, whatever its
                        ' article.
                        Dim dt As DataTable = _strP.Core.Empresa.ProduccionAgrupaciones.DimeElementos(sscc, StrTrazaCore.__Core.__Empresa.__ProduccionAgrupaciones.TipoAgrupaciones.Palet, "", "ID", 0)
                        If dt IsNot Nothing Then
                            For Each dr As DataRow In dt.Rows
                                Dim id As String = dr("ID").ToString
                                If AsignarCodPedido(id, codPedido) Then cont += 1
                            Next
                        End If
                    Case Else
                        ' In brand mode the method stops with False. Earlier rows keep their new
                        ' order and remain counted in cont.
                        Return False
                End Select

            End If

        Next

        ' True only reports that the loop finished. Failed individual updates just leave cont
        ' lower.
        Return True

    End Function

#End Region  '  Funciones sobre DataTable o Listview

#End Region '   Acciones sobre stock de MP

End Class

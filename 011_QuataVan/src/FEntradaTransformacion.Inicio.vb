' Sets up the production-entry form for a cutting and packing process. The constructor stores the
' shared context object and a flag that picks between the natural and the standard registration
' tab. The Load handler checks the configured process type, builds one button panel per production
' line and clears the entry fields. NuevoLote composes a lot code from the Julian day, the current
' line number and a child suffix read from the line's mother lot. RellenaMermas, RellenaLotes and
' RellenaLog each create their grid manager on first use and fill it with today's rows for the
' current production zone.
Imports DevExpress.XtraEditors.Mask
Imports VALRITO
Imports VALRITO.Data
Imports VALRITO.Types
Imports VALRITO.Types.Text
Imports VALRITO.Util
Imports VALRITO.Win
Imports SW.Util
Imports StrDX
Imports StrExtensiones.Extensiones
Imports StrGeneradorArchivos
Imports StrGeneradorArchivos.GeneradorArchivos
Imports StrMaestroDX
Imports QuataVan.QuataVan
Imports StrTrazaCore

Partial Public Class FEntradaTransformacion
    Inherits DevExpress.XtraEditors.XtraForm

    Public Sub New(StrP_ As __QuataVan, Optional entradasPicadasNaturales As Boolean = False)

        ' Llamada necesaria para el diseñador.
        InitializeComponent()

        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().
        _StrP = StrP_

        ' The flag decides which registration tab Load removes and whether RellenaLog also reads
        ' ELEM_AUX.
        _naturales = entradasPicadasNaturales
    End Sub
    Private Sub FEntradaTransformacion_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try

            SW.Form.Posicion.Recuperar(Me, "", True)

            ' Only one registration tab stays: natural entries keep XtraTabPageRegistroNat, all
            ' others keep XtraTabPageRegistro.
            If _naturales Then
                Me.XtraTabC.TabPages.Remove(XtraTabPageRegistro)
            Else
                Me.XtraTabC.TabPages.Remove(XtraTabPageRegistroNat)
            End If


            LLineaActual.Text = ""

            ' The zone label appears only when a production zone is set; the same zone also
            ' filters the lines and all three grids.
            If _StrP.Core.ZonaProd <> "" Then LZona.Text = "Zona: " & _StrP.Core.ZonaProd

            ' The three accepted types fall through the empty case; any other type makes the user
            ' choose a process.
            Select Case _StrP.Core.Empresa.TipoTransformacion
                Case "CYE", "HAM", "HAN"
                Case Else
                    MsgBox("Este puesto debe estar configurado con un PROCESO de corte y envasado (CYE,HAM,HAMN) para poder usar esta pantalla.")
                    Dim proceso = _StrP.Core.Empresa.Produccion.Procesos.SeleccionarProceso()
                    ' An empty selection leaves the process unchanged, so the type is still not
                    ' accepted and the check below closes the form.
                    If proceso <> "" Then _StrP.Core.Empresa.Proceso = proceso
                    ' After reselecting, CYE, HAM or HAN keeps the form open. Any other type
                    ' closes it and stops loading.
                    If Array.IndexOf(New String() {"CYE", "HAM", "HAN"}, _StrP.Core.Empresa.TipoTransformacion) < 0 Then
                        Me.Close()
                        Exit Sub
                    End If
            End Select

            ' _formCargado becomes True only after the lines exist and the fields are emptied; an
            ' exception before that point leaves it False.
            CargarLineasProd()

            VaciarDatosMP()
            VaciarDatosNat(True)


            _formCargado = True


            SeleccionarMando()

        Catch ex As Exception
            ' A failure anywhere in loading is reported here, and the form stays open.
            MostrarError(ex, "")
        End Try
    End Sub

#Region "Funciones Privadas"


    Private Function NuevoLote() As String
        Dim nLote, nDia, tmpLote, tmpLoteHijo As String
        Dim drHijo As DataRow = Nothing

        nLote = LOT.Text

        ' The lot typed in LOT and the selected line code are used to find the line's mother lot;
        ' an empty result means there is none, so the suffix starts at "01".
        Dim tmpLoteMadre = _StrP.Lotes.DimeLoteLinea(nLote, _codigoLineaActual, drHijo)

        If tmpLoteMadre = "" Then
            tmpLoteHijo = "01"
        Else
            ' Indexes 4 and 6 are where this method writes the suffix digits, so a mother lot
            ' built here yields its own suffix back (only while the day-plus-5 part is one digit).
            tmpLoteHijo = tmpLoteMadre.Substring(4, 1) & tmpLoteMadre.Substring(6, 1)
        End If

        nDia = JulianDate(Now)

        tmpLote = "902" & CInt(nDia.Substring(0, 1) + 5).ToString
        tmpLote = tmpLote & tmpLoteHijo.Substring(0, 1)
        tmpLote = tmpLote & nDia.Substring(1, 1)
        tmpLote = tmpLote & tmpLoteHijo.Substring(1, 1)
        tmpLote = tmpLote & nDia.Substring(2, 1)
        ' The current line number is padded to two digits, e.g. 3 becomes "03".
        tmpLote = tmpLote & Format(_lineaActual, "00")
        tmpLote = tmpLote & Format(Now, "yy")

        Return tmpLote

    End Function

    ''' <summary>
    ''' Reads the zone's production lines ordered by Orden and code, then creates one panel per
    ''' line. Column 0 holds the line code shown on the button and column 1 holds the name shown as
    ''' its tooltip. Returns False only when an exception occurs.
    ''' </summary>
    Private Function CargarLineasProd() As Boolean
        Try
            Dim Filtro, TipoLinea As String

            LLineaActual.Text = ""
            LCodArticuloLinea.Text = ""
            LNombreArticuloLinea.Text = ""

            TipoLinea = ""
            Filtro = "{OmitirAnulados}"
            If TipoLinea <> "" Then Filtro = Filtro & _
                  " AND TipoLinea=" & _StrP.Db.ToSql(TipoLinea)

            ' Only lines of the configured zone are listed when a zone is set.
            If _StrP.Core.ZonaProd <> "" Then Filtro = Filtro & _
                  " AND ZonaProd=" & _StrP.Db.ToSql(_StrP.Core.ZonaProd)

            Dim dt As DataTable = _StrP.Core.Empresa.ProduccionLineas.DataTable("LineaProduccion,Nombre" _
                                  , Filtro, "Orden,{CampoCodigo}", False, False)

            ' With no lines, the template panel is removed and _numeroLineas is 0, so BotonLinea
            ' finds nothing.
            If dt Is Nothing OrElse dt.Rows.Count = 0 Then
                _numeroLineas = 0
                Me.Controls.Remove(Me.PanelLineaProd_1)
            Else
                _numeroLineas = dt.Rows.Count

                For x As Integer = 0 To _numeroLineas - 1
                    Dim y As Integer = x + 1
                    Dim ys As String = y.ToString

                    ' The first line reuses the designer controls; every later line gets a clone
                    ' that copies their font, colour, size, anchor and location.
                    If x = 0 Then
                        'Es el primero, reutilizamos los que ya hay, que son los del primero.
                        BLineaProd_1.Text = dt.Rows(x)(0).ToString
                        BLineaProd_1.ToolTip = dt.Rows(x)(1).ToString
                        ' "----" stays on the lot label until a lot is shown for that line.
                        LOT_1.Text = "----"
                    Else
                        Dim p As New DevExpress.XtraEditors.PanelControl
                        With p
                            ' Names end in the 1-based line index, the same numbers BotonLinea
                            ' passes to PanelLinea.
                            .Name = "PanelLineaProd_" & ys
                            .Location = Me.PanelLineaProd_1.Location
                            .Size = Me.PanelLineaProd_1.Size
                        End With
                        Dim bLinea As New DevExpress.XtraEditors.CheckButton
                        With bLinea
                            .Name = "BLineaProd_" & ys
                            .Font = Me.BLineaProd_1.Font
                            .AppearancePressed.BackColor = Me.BLineaProd_1.AppearancePressed.BackColor
                            .Text = dt.Rows(x)(0).ToString
                            .ToolTip = dt.Rows(x)(1).ToString
                        End With
                        ' Cloned buttons need an explicit handler so they share the CheckedChanged
                        ' logic with the first button.
                        AddHandler bLinea.CheckedChanged, AddressOf BLineaProd_CheckedChanged

                        Dim l As New DevExpress.XtraEditors.LabelControl
                        With l
                            .Name = "LOT_" & ys
                            .AutoSizeMode = Me.LOT_1.AutoSizeMode
                            .Appearance.TextOptions.HAlignment = Me.LOT_1.Appearance.TextOptions.HAlignment
                            .Font = Me.LOT_1.Font
                            .Text = "----"
                        End With

                        p.Controls.Add(bLinea)
                        bLinea.Location = Me.BLineaProd_1.Location
                        bLinea.Size = Me.BLineaProd_1.Size
                        bLinea.Anchor = Me.BLineaProd_1.Anchor

                        p.Controls.Add(l)
                        l.Location = Me.LOT_1.Location
                        l.Size = Me.LOT_1.Size
                        l.Anchor = Me.LOT_1.Anchor

                        ' All clones start at the template's location; DimensionarControles runs
                        ' after the loop, once every panel exists.
                        Me.PanelLineas.Controls.Add(p)
                    End If
                Next

                DimensionarControles()
            End If
            Return True

        Catch ex As Exception
            MostrarError(ex, "")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Scans panels 1 to _numeroLineas and returns the first child control whose text equals the
    ''' line code. Returns Nothing when nothing matches, when no lines were loaded, or on an error.
    ''' </summary>
    Private Function BotonLinea(codigoLinea As String) As DevExpress.XtraEditors.CheckButton
        Try
            Dim pa As DevExpress.XtraEditors.PanelControl
            For p As Integer = 1 To _numeroLineas
                pa = PanelLinea(p)
                If pa IsNot Nothing AndAlso pa.Controls.Count > 0 Then

                    For x As Integer = 0 To pa.Controls.Count - 1
                        If pa.Controls.Item(x).Text = codigoLinea Then
                            Return CType(pa.Controls(x), DevExpress.XtraEditors.CheckButton)
                        End If
                    Next
                End If
            Next
            Return Nothing

        Catch ex As Exception
            MostrarError(ex, "")
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Lists today's rows sent to the warehouse (DESTINO 'Almacen') whose production order belongs
    ''' to the current zone, newest first. Articles whose escandallo type is marked principal are
    ''' left out; COALESCE keeps articles with no type.
    ''' </summary>
    Private Function RellenaMermas() As Boolean
        Try
            Dim desde, hasta, sql As String

            ' The grid manager is created once and reused on later refreshes.
            If _strGridMermas Is Nothing Then _strGridMermas = New XtraGridManager(Me.GridMermas,
                                                                                    _StrP.Db, "ET_LogMermas", "Defecto", "", "", "")

            ' Start and end are both today's short date, so the filter covers the current day
            ' only.
            desde = Format(Now, "d")
            hasta = desde

            sql = "SELECT P.Id,P.COD_ARTICULO CodArticulo,A.Nombre"
            sql &= ",P.FECHA_PROD FechaProduccion,P.FECHACREA FechaCreacion,P.Lote2Origen LoteCye"
            sql &= ",P.NumUnidades Unidades,P.NumCajas Cajas,P.PESO_BRUTO-P.TARA PesoNeto,P.Cod_Palet SSCC"
            sql &= ",P.COD_UBICACION Ubicacion"
            sql &= " FROM ELEM_RECEPCION P"
            sql &= " JOIN P_OrdenProd OP ON Op.OrdenProd=P.OPOrigen"
            sql &= " LEFT JOIN ARTICULOS A ON A.COD_ARTICULO=P.COD_ARTICULO"
            sql &= " LEFT JOIN TB_ART_TIPOS_ESCANDALLO TE ON TE.TipoEsc=A.TipoEscPT"
            sql &= " WHERE P.DESTINO='Almacen'"
            sql &= _StrP.Db.GetDateFilter("P.FECHACREA", desde, hasta, True, False)
            sql &= " AND OP.ZonaProd=" & _StrP.Core.ZonaProd.SQL_EntreComillas("'")
            sql &= " AND COALESCE(TE.Principal,0)=0"

            sql &= " ORDER BY P.FECHACREA DESC"

            Return _strGridMermas.RellenaLista(sql)

        Catch ex As Exception
            MostrarError(ex, "")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Lists today's lots of the current zone with the article name and origin data. Two subqueries
    ''' add, per lot, how many ELEM_RECEPCION rows entered since midnight with that destination lot
    ''' and their net kilograms.
    ''' </summary>
    Private Function RellenaLotes() As Boolean
        Try
            Dim desde, hasta, sql As String

            If _strGridLotes Is Nothing Then _strGridLotes = New XtraGridManager(Me.GridLotes,
                                                                                        _StrP.Db, "ET_Lotes", "Defecto", "", "", "")

            desde = Format(Now, "d")
            hasta = desde

            sql = "SELECT LT.IdLote,LT.Lote,LT.Fecha,LT.TipoLote,LT.Testigo"
            sql &= ",LT.LineaProduccion,LT.CodArtFinal,A.Nombre,LT.Halal"

            sql &= ",LT.PaisOri Origen,LT.PaisCri Crianza,LT.PaisMat Sacrificio,LT.NrsMat NrsSacrificio"
            sql &= ",LT.Paisdes Despiece,LT.NrsDes NrsDespiece,LT.LoteDes LoteDespiece"
            sql &= ",LT.OrdenProd,LT.OrdenTrabajo,LT.IdMpCambioLote"
            sql &= ",(SELECT COUNT(ID) FROM ELEM_RECEPCION WHERE FECHA_ENTRADA>=" & _StrP.Db.ToSql(Now.Date, False) & " AND Lote2Destino=LT.Lote) N_Registros"
            ' SUM gives NULL, not zero, for a lot with no matching rows, while the COUNT above
            ' gives 0.
            sql &= ",(SELECT SUM(PESO_BRUTO-TARA) FROM ELEM_RECEPCION WHERE FECHA_ENTRADA>=" & _StrP.Db.ToSql(Now.Date, False) & " AND Lote2Destino=LT.Lote) kgMatPrima"

            sql &= " FROM P_Lotes LT"
            sql &= " JOIN ARTICULOS A ON A.COD_ARTICULO=LT.CodArtFinal"
            ' "0=0" lets every following filter begin with AND.
            sql &= " WHERE 0=0"
            sql &= _StrP.Db.GetDateFilter("LT.Fecha", desde, hasta, True, False)
            sql &= " AND LT.ZonaProd = " & _StrP.Core.ZonaProd.SQL_EntreComillas("'")
            sql &= " ORDER BY LT.Fecha DESC"

            Return _strGridLotes.RellenaLista(sql)

        Catch ex As Exception
            MostrarError(ex, "")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Builds one query with a {0} placeholder for the table name. It fills it with ELEM_RECEPCION
    ''' and, for natural entries, also with ELEM_AUX, joined by UNION ALL. The single ORDER BY added
    ''' afterwards sorts the combined result.
    ''' </summary>
    Private Function RellenaLog() As Boolean
        Try
            Dim sql, sqlUnion As String

            If _strGridLog Is Nothing Then _strGridLog = New XtraGridManager(Me.GridLog,
                                                                                    _StrP.Db, "ET_Log", "Defecto", "", "", "")

            Dim fecha = Format(Now, "d")

            sql = "Select P.Id,P.COD_ARTICULO CodArticulo,A.Nombre"
            sql &= ",P.FECHA_ENTRADA FechaEntrada,P.Lote2Destino LoteCye"
            sql &= ",P.NumUnidades Unidades,P.NumCajas Cajas,P.PESO_BRUTO-P.TARA Peso,P.Cod_Palet SSCC"
            sql &= ",P.Lote2Origen LoteDespiece,P.FECHA_PROD FechaDespiece,P.FECHA_MATANZA FechaSacrificio"
            sql &= ",P.LineaProdDestino,P.OpDestino,P.OtDestino,P.CodArticuloFinal,A2.Nombre ArticuloFinal"
            sql &= " FROM {0} P"
            sql &= " JOIN P_OrdenProd OP On Op.OrdenProd=P.OpDestino"
            sql &= " LEFT JOIN ARTICULOS A On A.COD_ARTICULO=P.COD_ARTICULO"
            sql &= " LEFT JOIN ARTICULOS A2 On A2.COD_ARTICULO=P.CodArticuloFinal"
            sql &= " WHERE P.DESTINO='Transformacion'"
            sql &= " AND OP.ZonaProd=" & _StrP.Core.ZonaProd.SQL_EntreComillas("'")
            sql &= _StrP.Db.GetDateFilter("P.FECHA_ENTRADA", fecha, fecha, True, False)

            If Me.TBuscarSSCC.Text.Trim <> "" Then
                Dim tmpCodPalet = Me.TBuscarSSCC.Text.Trim
                ' A leading "00" on the searched SSCC is dropped before comparing with COD_PALET,
                ' e.g. "00384..." becomes "384..."; a value of only two characters is kept as
                ' typed.
                If tmpCodPalet.Length > 2 AndAlso tmpCodPalet.Substring(0, 2) = "00" Then tmpCodPalet = tmpCodPalet.Substring(2)
                sql &= " AND P.COD_PALET=" & _StrP.Db.ToSql(tmpCodPalet)
            End If

            sqlUnion = String.Format(sql, "ELEM_RECEPCION")
            If _naturales Then
                sqlUnion &= vbCrLf & "UNION ALL" & vbCrLf
                sqlUnion &= String.Format(sql, "ELEM_AUX")
            End If
            sqlUnion &= vbCrLf & "ORDER BY P.FECHA_ENTRADA DESC"

            Return _strGridLog.RellenaLista(sqlUnion)

        Catch ex As Exception
            MostrarError(ex, "")
            Return False
        End Try
    End Function

#End Region

End Class

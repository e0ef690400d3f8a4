' Lists carcass records from two databases on two tabs and lets the user import SGI carcasses into
' STR batches or pick STR batch lines for the caller. SGI rows come from LIQ_CROTALES and STR rows
' from MV_PartidasLin, and both tabs are filtered by the shared date control GrFecha.
' RellenarLista sends each refresh to the active tab, and tab changes, F5 and most filter controls
' call it. Importing sends each pending selected SGI row through ImportarCanal, which finds or
' creates the batch and breed, writes and completes the STR line, then marks the SGI row as
' imported. On Accept the STR grid selection goes into the public seleccion field, which the
' caller reads after the form closes.
Imports StrExtensiones.Extensiones

Public Class FSeleccionCanalesSGI

    ''' <summary>
    ''' Application object that gives access to Core, which holds the SGI and STR connections and
    ''' company data, and to the production-order picker.
    ''' </summary>
    Private _p As __QuataVan
    ''' <summary>
    ''' Created the first time the SGI list is filled and reused by every later refresh; BImportar
    ''' reads the selected rows from it.
    ''' </summary>
    Private _gridSGI As StrDX.XtraGridManager
    Private _gridSTR As StrDX.XtraGridManager
    ''' <summary>
    ''' If this parses as a date, the SGI tab opens already filtered to that single day.
    ''' </summary>
    Private _sFechaDefecto As String
    ''' <summary>
    ''' Last breed code found to already exist in STR, so consecutive rows with the same breed skip
    ''' the lookup; a breed that has just been created is not stored here.
    ''' </summary>
    Dim g_Raza As String

    ''' <summary>
    ''' Filled only from the STR grid, and left as Nothing when the STR tab was never loaded.
    ''' </summary>
    Public seleccion As DataTable     ' Se recupera este valor después de cerrar el form

    ''' <summary>
    ''' The optional production order is placed in TOrdenProd, where RellenarLista_STR turns it into
    ''' an OrdenProd filter.
    ''' </summary>
    Sub New(p_ As __QuataVan, sFechaDefecto_ As String, Optional ordenProd As String = "")
        InitializeComponent()
        Me._p = p_
        Me._sFechaDefecto = sFechaDefecto_
        Me.TOrdenProd.Text = ordenProd
    End Sub

    Private Sub FSeleccionCanalesSGI_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The three combo entries map by index to the maquila filter in RellenarLista_STR, and the
        ' default is "No".
        Try

            ' GridSTR
            StrDX.ClXtraEditors.ComboBoxEdit.ComboRellenar(Me.CoMaquila, {"Si", "No", "Todos"}, False, "No", False, False, False)

            ' GridSGI
            Me.GrFecha.MostrarCampoFecha("LIQ_CRT_KILL_DATE")
            ' With no valid default date nothing is loaded here, and the grid stays empty until a
            ' refresh.
            If IsDate(Me._sFechaDefecto) Then
                ' GridSGI
                Me.GrFecha.FechaDesde = Me._sFechaDefecto
                ' Both ends of the range are set to the same value, so the filter covers one day.
                Me.GrFecha.FechaHasta = Me._sFechaDefecto
                Me.RellenarLista_SGI()
            End If

        Catch ex As Exception
            SW.Util.MostrarError(ex, "")
        End Try
    End Sub


    ''' <summary>
    ''' Tab index 0 is SGI and 1 is STR; any other index shows a message and returns False.
    ''' </summary>
    Private Function RellenarLista() As Boolean
        Try
            Select Case Me.XtraTabControl1.SelectedTabPageIndex
                Case 0
                    Return Me.RellenarLista_SGI
                Case 1
                    Return Me.RellenarLista_STR
                Case Else
                    MsgBox("Error de pestaña")
                    Return False
            End Select

        Catch ex As Exception
            SW.Util.MostrarError(ex, "")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Builds the SGI carcass query and loads it into the SGI grid; returns the grid manager's
    ''' result, or False after showing any exception.
    ''' </summary>
    Private Function RellenarLista_SGI() As Boolean
        Try

            If Me._gridSGI Is Nothing Then Me._gridSGI = New StrDX.XtraGridManager(Me.GridCanalesSGI, Me._p.Core.SGI.db, "SelCanalesSGI", "Def1", "")

            Dim sSql As String = "SELECT R.RD_NAME"
            ' REF_STOCK_ID is the carcass class type only for rows with LIQ_CRT_MAQUILA = 0 and is
            ' NULL otherwise; ImportarCanal falls back to LIQ_CRT_RD_ID when it is empty.
            sSql += ",DECODE(LC.LIQ_CRT_MAQUILA, 0, CC.CANAL_TYPE_ID, NULL) AS REF_STOCK_ID"
            sSql += ",LC.*"
            sSql += ",CC.CANAL_RD_MERCADONA MDONA_REF_ID"
            sSql += " FROM LIQ_CROTALES LC"
            sSql += " LEFT JOIN CANAL_CLASES CC ON CC.CANAL_ID = LC.LIQ_CRT_CANAL_ID"
            sSql += " LEFT JOIN REFERENCES_DEF R On R.RD_ID = LC.LIQ_CRT_RD_ID"
            ' The always-true condition lets every later filter be appended with a leading AND.
            sSql += " WHERE 0<1"

            ' The date field is set again on each fill because the STR fill switches the shared
            ' control to FechaMatanza.
            Me.GrFecha.MostrarCampoFecha("LIQ_CRT_KILL_DATE")
            sSql += Me.GrFecha.CondicionSqlFechas(Me._p.Core.SGI.db.TipoConexion, "LC", True)

            ' State 0 marks rows not yet imported, which is the same test BImportar_Click uses
            ' before importing a row.
            If Me.ChVerPendientesImportar.Checked Then sSql += " AND LC.LIQ_CRT_STATE=0"
            sSql += " ORDER BY LC.LIQ_CRT_KILL_DATE, LC.LIQ_CRT_SL_NR"

            Return Me._gridSGI.RellenaLista(sSql)

        Catch ex As Exception
            SW.Util.MostrarError(ex, "")
            Return False
        End Try
    End Function


    ''' <summary>
    ''' Variant of the SGI fill that reads VW_CENSO_COSTES instead of LIQ_CROTALES and uses the
    ''' "Defecto" layout; whichever SGI fill runs first creates _gridSGI and fixes its layout.
    ''' </summary>
    Private Function RellenarLista_SGI_old() As Boolean
        Try

            If Me._gridSGI Is Nothing Then Me._gridSGI = New StrDX.XtraGridManager(Me.GridCanalesSGI, Me._p.Core.SGI.db, "SelCanalesSGI", "Defecto", "")

            Dim sSql As String = "SELECT R.RD_NAME AS REF_STOCK"
            sSql += ",DECODE(CO.MAQUILA, 0, CC.CANAL_TYPE_ID, NULL) AS REF_STOCK_ID"
            sSql += ",CO.*"
            sSql += " FROM VW_CENSO_COSTES CO"
            sSql += " LEFT JOIN CANAL_CLASES CC ON CC.CANAL_ID = CO.CLAS_ESTAB_ID"
            sSql += " LEFT JOIN REFERENCES_DEF R On R.RD_ID = DECODE(CO.MAQUILA, 0, CC.CANAL_TYPE_ID, NULL)"
            sSql += " WHERE 0<1"
            sSql += Me.GrFecha.CondicionSqlFechas(Me._p.Core.SGI.db.TipoConexion, "CO", True)
            sSql += " ORDER BY CO.FECHA_SACRIFICIO, CO.ORDEN_SACRIFICIO"

            Return Me._gridSGI.RellenaLista(sSql)

        Catch ex As Exception
            SW.Util.MostrarError(ex, "")
            Return False
        End Try
    End Function


    ''' <summary>
    ''' Builds the STR batch-line query, joining the planning table for the assigned production
    ''' order, and loads it into the STR grid.
    ''' </summary>
    Private Function RellenarLista_STR() As Boolean
        Try
            If Me._gridSTR Is Nothing Then Me._gridSTR = New StrDX.XtraGridManager(Me.GridCanalesSTR, Me._p.Core.dbE, "SelCanalesSTR", "Defecto", "")

            Dim sSql As String = "SELECT L.*,P.OrdenProd"
            sSql += " FROM MV_PartidasLin L"
            sSql += " LEFT JOIN MV_PartidasLinPlan P On P.Id=L.Id AND P.Linea=L.Linea"
            sSql += " WHERE 0<1"

            Select Case Me.CoMaquila.SelectedIndex
                Case 0 : sSql += " AND L.NumeroPelo LIKE '%MAQUILA%'"
                Case 1 : sSql += " AND L.NumeroPelo NOT LIKE '%MAQUILA%'"
            End Select

            Me.GrFecha.MostrarCampoFecha("FechaMatanza")
            sSql += Me.GrFecha.CondicionSqlFechas(Me._p.Core.dbE.TipoConexion, "L", True)
            ' Any L.FECHA_SACRIFICIO that the date helper produces is rewritten to STR's
            ' FechaMatanza column.
            sSql = sSql.Replace("L.FECHA_SACRIFICIO", "L.FechaMatanza")

            ' Keeps lines without a production order; when a production order is also typed in,
            ' the two conditions together return no rows.
            If Me.ChPendientesAsignar.Checked Then sSql += " AND P.OrdenProd IS NULL"
            ' The typed order is quoted through SQL_EntreComillas before it is appended.
            If Me.TOrdenProd.Text <> "" Then sSql += " AND P.OrdenProd=" & SQL_EntreComillas(Me.TOrdenProd.Text, "'")

            sSql += " ORDER BY L.FechaMatanza"

            Return Me._gridSTR.RellenaLista(sSql)

        Catch ex As Exception
            SW.Util.MostrarError(ex, "")
            Return False
        End Try
    End Function


    Private Sub BBI_Cancelar_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BBI_Cancelar.ItemClick
        Try
            ' The DialogResult tells the caller to ignore seleccion.
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
            Me.Close()
        Catch ex As Exception
            SW.Util.MostrarError(ex, "")
        End Try
    End Sub


    ''' <summary>
    ''' Only the STR selection is returned; an empty selection asks for confirmation, and answering
    ''' No keeps the form open.
    ''' </summary>
    Private Sub BBI_Aceptar_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BBI_Aceptar.ItemClick
        Try
            ' Obtenemos los valores seleccionados (pero, por ahora, sólo de STR)
            If Me._gridSTR Is Nothing Then
                Me.seleccion = Nothing
            Else
                Me.seleccion = Me._gridSTR.Seleccion
            End If

            If Me.seleccion Is Nothing OrElse Me.seleccion.Rows.Count = 0 Then
                If MsgBox("No hay selección de canales de STR. ¿Desea continuar?", MsgBoxStyle.YesNo) = MsgBoxResult.No Then Exit Sub
            End If

            ' OK tells the caller that seleccion is ready to be read.
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()

        Catch ex As Exception
            SW.Util.MostrarError(ex, "")
        End Try
    End Sub


    Private Sub BBI_RellenarLista_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BBI_RellenarLista.ItemClick
        Me.RellenarLista()
    End Sub


    Private Sub FSeleccionCanalesSGI_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        Try
            ' Only F5 is acted on, and any exception from the refresh is discarded without a
            ' message.
            Select Case e.KeyCode
                Case Keys.F5
                    Me.RellenarLista()
            End Select
        Catch ex As Exception
        End Try
    End Sub


    ''' <summary>
    ''' Switching tabs reloads the newly shown tab, which also creates its grid manager on the first
    ''' visit.
    ''' </summary>
    Private Sub XtraTabControl1_SelectedPageChanged(sender As Object, e As DevExpress.XtraTab.TabPageChangedEventArgs) Handles XtraTabControl1.SelectedPageChanged
        Me.RellenarLista()
    End Sub

    ''' <summary>
    ''' Imports the selected SGI rows one by one, counting successes, failures and rows already
    ''' imported, then shows the counts in a message list.
    ''' </summary>
    Private Sub BImportar_Click(sender As Object, e As EventArgs) Handles BImportar.Click
        Try

            Dim dt As DataTable = Me._gridSGI.Seleccion

            If dt Is Nothing OrElse dt.Rows.Count = 0 Then
                SW.Util.DarMensaje("¡No hay nada seleccionado!")
                Exit Sub
            End If

            Dim fLog As New SW.FListaMensajes
            Dim nRecOk As Integer = 0
            Dim nRecErr As Integer = 0
            Dim nRecImp As Integer = 0

            For Each dr As DataRow In dt.Rows
                ' Rows whose SGI state is not 0 are counted as already imported and are left
                ' untouched.
                Dim nState As Integer = Me._p.dbE.A_Integer(dr("LIQ_CRT_STATE"))  ' Estado del crotal en SGI (No en STR)
                If nState = 0 Then
                    If ImportarCanal(dr, fLog) Then
                        nRecOk += 1
                    Else
                        nRecErr += 1
                    End If
                Else
                    nRecImp += 1
                End If
            Next

            fLog.NuevaLinea(nRecOk & " registros importados")
            ' Details of each failure were logged to fLog by ImportarCanal before this summary
            ' line.
            If nRecErr > 0 Then fLog.NuevaLinea(nRecErr & " FALLOS *** ")
            If nRecImp > 0 Then fLog.NuevaLinea(nRecImp & " ya estaban importadas")
            fLog.ShowDialog()

            ' Reloading drops the newly imported rows (now state 1) while the pending-only filter
            ' is on.
            Me.RellenarLista()

        Catch ex As Exception
            SW.Util.MostrarError(ex, "")
        End Try

    End Sub

    ''' <summary>
    ''' Returns True when the breed code is empty, already cached, or found in STR; otherwise it
    ''' creates the breed with the given name and returns False only if creation fails.
    ''' </summary>
    Private Function ComprobarRaza(raza As String, nombre As String) As Boolean
        Try
            ' Comprueba si existe la raza. Si no es así, la crea
            If raza = g_Raza Then Return True ' Optimización
            If raza = "" Then Return True
            If Me._p.Core.Empresa.MatV.Razas.Existe(raza) Then
                g_Raza = raza
                Return True
            End If

            ' Crear la raza
            Dim dRow As DataRow = Me._p.Core.Empresa.MatV.Razas.Nuevo(New String() {"Raza", "Descripcion"}, New Object() {raza, nombre})
            If dRow Is Nothing Then MsgBox("Error grabando raza: " & raza & " - " & nombre) : Return False

            Return True
        Catch ex As Exception
            SW.Util.MostrarError(ex)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Finds the STR batch for company, delegation, slaughter year, series "MV" and the numeric
    ''' order number, or creates its header; returns its id, or 0 when it cannot.
    ''' </summary>
    Private Function ComprobarPartida(pedido As String, proveedor As String, fechaMat As Date, fLog As SW.FListaMensajes) As Integer
        Try
            Dim idPart As Integer = 0
            Dim sEmp As String = Me._p.Core.Sistema.Empresa.Codigo
            Dim sDel As String = Me._p.Core.Sistema.Empresa.Delegacion
            ' Keying on the year alone means carcasses with the same order number slaughtered in
            ' the same year share one batch.
            Dim sAno As String = Format(fechaMat, "yyyy")
            If Me._p.Core.Empresa.MatV.Partidas.ExistePartida(sEmp, sDel, sAno, "MV", pedido.A_Integer, idPart) Then Return idPart
            Dim codTipoProv As String = Me._p.Core.Empresa.Terceros.ValorCampo_s(proveedor, "COD_TIPO_P")
            ' A supplier without COD_TIPO_P is logged and gives 0, which ImportarCanal treats as a
            ' failure.
            If codTipoProv = "" Then fLog.NuevaLinea("El tercero " & proveedor & " no tiene definido el tipo de proveedor") : Return 0
            idPart = Me._p.Core.Empresa.MatV.Partidas.GrabarNuevaCabecera("", fechaMat, "", codTipoProv, proveedor, "", "", "MV", pedido.A_Integer)
            Return idPart
        Catch ex As Exception
            SW.Util.MostrarError(ex)
            Return 0
        End Try
    End Function

    ''' <summary>
    '''  Importa una canal de SGI a STR
    ''' </summary>
    Private Function ImportarCanal(dr As DataRow, fLog As SW.FListaMensajes) As Boolean
        Try

            ' Referencia del canal (debe existir en STR)
            Dim refCanal As String = dr("LIQ_CRT_RD_ID").ToString

            ' Computed in the SGI query; it is empty for maquila rows, so those use the carcass
            ' reference instead.
            Dim refStock As String = dr("REF_STOCK_ID").ToString

            If refStock = "" Then refStock = refCanal

            ' Otras variables
            Dim sqlUpd As String

            ' Validar fecha de sacrificio y comprobar que existe el nº de crotal
            If Not IsDate(dr("LIQ_CRT_KILL_DATE")) Then fLog.NuevaLinea("Fecha de sacrificio incorrecta") : Return False

            Dim idLiqCrt As Integer = Me._p.dbE.A_Integer(dr("LIQ_CRT_ID"))
            Dim idCrotalSGI As Integer = Me._p.dbE.A_Integer(dr("LIQ_CRT_CROTAL_ID"))

            Dim fechaSac As Date = CDate(dr("LIQ_CRT_KILL_DATE"))
            Dim nAlbaran As Integer = Me._p.dbE.A_Integer(dr("LIQ_CRT_SL_NR"))
            Dim lote As String = dr("LIQ_CRT_LOTE").ToString
            Dim codDib As String = dr("LIQ_CRT_DIB_NUMBER").ToString
            Dim idSl As Integer = Me._p.dbE.A_Integer(dr("LIQ_CRT_DIB_ID"))
            ' Code 1 maps to "01", and every other value, including 0 or an empty field, maps to
            ' "02".
            Dim c1 As Integer = Me._p.dbE.A_Integer(dr("LIQ_CRT_SEXO"))
            Dim sexo As String
            Select Case c1
                Case 1 : sexo = "01"
                Case Else : sexo = "02"
            End Select
            Dim sDescGenero As String = dr("LIQ_CRT_GENERO").ToString
            Dim sExterno As String = dr("LIQ_CRT_DENOMINACION").ToString
            Dim codRaza As String = dr("LIQ_CRT_RAZA_CODIGO").ToString
            Dim descRaza As String = dr("LIQ_CRT_RAZA_NOMBRE").ToString
            Dim edad As Decimal = Me._p.dbE.A_Decimal(dr("LIQ_CRT_EDAD"))
            ' Age is stored as months.days; for example 14.05 gives meses = 14 and dias = (14.05 -
            ' 14) * 100 = 5.
            Dim meses As Integer = Math.Floor(edad).A_Integer_O
            Dim dias As Integer = ((edad - meses) * 100).A_Integer_O
            ' The result is not checked, so a breed that could not be created does not stop the
            ' import.
            Call Me.ComprobarRaza(codRaza, descRaza)
            Dim guiaSanitaria As String = dr("LIQ_CRT_GUIA_SANITARIA").ToString
            Dim codExplot As String = dr("LIQ_CRT_EXP_CEBO_CODIGO").ToString
            Dim SAE As String = dr("LIQ_CRT_SAE").ToString
            Dim nCrtEstado As Integer = Me._p.dbE.A_Integer(dr("LIQ_CRT_CROTAL_STATE"))
            Dim clasif As String = dr("LIQ_CRT_QUALITY").ToString  ' OK, Revisar, etc...
            Dim calidad As String = dr("LIQ_CRT_GRADE").ToString
            Dim fat As String = dr("LIQ_CRT_FAT").ToString
            Dim grado As String
            Dim mpsFat As String = dr("LIQ_CRT_MPS_FAT").ToString
            ' The grade is used only when the fat value matches the MPS fat value; otherwise it is
            ' "0".
            If fat = mpsFat Then grado = dr("LIQ_CRT_MPS_FAT_GRADE").ToString Else grado = "0"
            ' The parts are joined without separators to form the STR classification text.
            Dim clasifSTR As String = sDescGenero & clasif & calidad & fat & grado ' Ejemplo: Macho-Delantero-I-3II
            Dim pais As String = ""
            Dim codPais As String = dr("LIQ_CRT_PAIS").ToString
            Dim pesoCrotal As Decimal = Me._p.dbE.A_Decimal(dr("LIQ_CRT_WHGT_PIEL"))
            Dim pesoVivo As Decimal = Me._p.dbE.A_Decimal(dr("LIQ_CRT_WHGT_VIVO"))
            Dim pesoClasif As Decimal = Me._p.dbE.A_Decimal(dr("LIQ_CRT_WHGT_SIN"))
            Dim pesoOreo As Decimal = Me._p.dbE.A_Decimal(dr("LIQ_CRT_WHGT_OREO"))
            Dim hig As Boolean = Me._p.dbE.A_Boolean(dr("LIQ_CRT_HIGADO"))
            Dim pul As Boolean = Me._p.dbE.A_Boolean(dr("LIQ_CRT_PULMON"))
            Dim cor As Boolean = Me._p.dbE.A_Boolean(dr("LIQ_CRT_CORAZON"))
            Dim cab As Boolean = Me._p.dbE.A_Boolean(dr("LIQ_CRT_CABEZA"))
            Dim digest As Boolean = Me._p.dbE.A_Boolean(dr("LIQ_CRT_DIGESTIVO"))
            Dim rinon As Boolean = Me._p.dbE.A_Boolean(dr("LIQ_CRT_RINON"))
            Dim esMaquila As Boolean = Me._p.dbE.A_Boolean(dr("LIQ_CRT_MAQUILA"))
            Dim idCanal As Integer = Me._p.dbE.A_Integer(dr("LIQ_CRT_CANAL_ID"))
            Dim codCebo As String = dr("LIQ_CRT_OR_ID").ToString
            Dim tipoCebo As String = dr("LIQ_CRT_OR_TYPE").ToString
            Dim idProv As Integer = Me._p.dbE.A_Integer(dr("LIQ_CRT_PC_PR_ID"))
            Dim codProv As String = idProv.ToString

            ' Comprobar / Grabar partida en STR
            Dim idPartida As Integer = Me.ComprobarPartida(codCebo, codProv, fechaSac, fLog)
            ' ComprobarPartida returns 0 on every failure path, so 0 is the only failure test
            ' needed here.
            If idPartida = 0 Then fLog.NuevaLinea("Error generando la partida") : Return False

            Dim stateCrot As Integer = Me._p.dbE.A_Integer(dr("LIQ_CRT_CROTAL_STATE"))
            Dim sLoteSacrif As String = ""
            Dim antib As String = ""

            ' Reads the animal's birth date and MPID from SGI: the birth date becomes the
            ' slaughter-lot text and the MPID goes into the antib field.
            Dim sSql As String = "select D.DIB_FECHA_NACIMIENTO,CR.CROTAL_MPID FROM CROTALES CR JOIN DIBS D ON D.DIB_ID=CR.CROTAL_DIB_ID where CR.CROTAL_ID=" & idCrotalSGI.ToString
            Dim dr2 As DataRow = Me._p.Core.SGI.db.DimeDataRow(sSql)
            ' When no row is found, both values stay empty and the birth date is estimated from
            ' the age below.
            If dr2 Is Nothing Then
                ' Error
            Else
                If IsDate(dr2(0)) Then
                    sLoteSacrif = Format(CDate(dr2(0)), "d")
                End If
                antib = dr2(1).ToString
            End If

            ' Si no ha habido suerte con el lote del sacrificio, se calcula aproximadamente por la edad
            If sLoteSacrif = "" Then
                ' Months are subtracted first and then days; with 14.05 the estimate is 14 months
                ' and 5 days before slaughter.
                Dim fNacimiento As Date = DateAdd(DateInterval.Month, -meses, fechaSac)
                fNacimiento = DateAdd(DateInterval.Day, -dias, fNacimiento)
                sLoteSacrif = Format(fNacimiento, "d")
            End If

            Dim vitamina As Boolean = Me._p.dbE.A_Boolean(dr("LIQ_CRT_VITAMINA"))

            Dim sCanal As String = idCanal.ToString    ' Se valida en la actualización
            Dim sCanalTxt As String = dr("LIQ_CRT_CANAL_DESC").ToString
            Dim sNSacrif As String = dr("LIQ_CRT_SACRIFICIO").ToString
            Dim industria As String = ""     ' Se podría obtener de telégrafos o tatuado
            Dim siglasSacrif As String = ""  ' Ídem
            Dim estado As String = ""
            ' Crotal states 1 to 5 map to text labels, and any other value leaves estado empty.
            Select Case stateCrot
                Case 1 : estado = "OK"
                Case 2 : estado = "Consigna"
                Case 3 : estado = "Destrucción"
                Case 4 : estado = "Reaceptada"
                Case 5 : estado = "pH"
            End Select
            Dim aptoConsumo As String = ""
            Dim nLote As String = lote
            ' aptoConsumo is passed with the lot number, and whatever value it holds after the
            ' call is written to the new line.
            Me._p.Core.SGI.DimeDatosLote(nLote, "", Nothing, "", aptoConsumo, "", "", "", "", "", Nothing)
            Dim pesoCanal As String = ""   ' Se valida en la actualización
            Dim pesoBasculado As String = ""  ' Se valida en la actualización
            Dim nLiquidacion As Integer = 0
            Dim fichaDAC As String = ""

            If Not codExplot Is Nothing AndAlso codExplot.Trim <> "" Then
                ' Failure to import the farm does not stop the carcass import; fichaDAC keeps
                ' whatever the call left in it.
                If Not Me._p.Core.SGI.ImportarExplotaciones(codExplot, False, fichaDAC) Then
                    ' Continuar de todas formas
                End If
            End If

            ' Creates the batch line with the fields that Nuevo takes directly; the remaining
            ' fields are written by Actualizar right after.
            If Me._p.Core.Empresa.MatV.Partidas.Lineas.Nuevo(idPartida, nLiquidacion, refStock, "P", Format(fechaSac, "d"), nAlbaran, codDib, sexo, codRaza, sLoteSacrif, codPais, "", "", aptoConsumo, codExplot, fichaDAC, 2, 0, 0, 0, True, True, True, True, True, True, False, vitamina, sCanal, sCanalTxt, sNSacrif, guiaSanitaria, industria, antib, siglasSacrif, "", estado, pesoCanal, pesoBasculado, hig, pul, rinon, cor, digest, cab, False, "", "", "", "", "", Nothing) Then

                ' Field names and values are parallel arrays of 14 entries each, so an entry added
                ' to one must be added to the other at the same position.
                Dim camposMat As String() = {"LoteSacrificio", "Tara", "FechaClasificacion", "FechaClasificacion_SH", "Clasificacion", "PesoBruto", "PesoNeto_SD", "PesoNeto", "PesoNetoConOreo", "EsMaquila", "CodArtFact", "PesoVivo", "CodArtCompra", "FichaDAC"}
                ' FechaClasificacion_SH is the slaughter date with the time removed by formatting
                ' and parsing it again; FichaDAC uses SAE when present and fichaDAC otherwise.
                Dim valoresMat As Object() = {lote, 0, fechaSac, CDate(Format(fechaSac, "d")), clasifSTR, pesoClasif, pesoClasif, pesoClasif, pesoOreo, esMaquila, pais, pesoVivo, refCanal, If(SAE <> "", SAE, fichaDAC)}
                ' If this update fails, the line created above stays in STR and the SGI row is not
                ' marked as imported.
                If Not Me._p.Core.Empresa.MatV.Partidas.Lineas.Actualizar(idPartida, nLiquidacion, camposMat, valoresMat) Then
                    fLog.NuevaLinea("Error actualizando registro ")
                    Return False
                End If


                ' Actualizar registro de canal
                sqlUpd = "UPDATE LIQ_CROTALES SET LIQ_CRT_STATE=1"
                ' SYSDATE stamps the import time from the SGI database server clock.
                sqlUpd &= ",LIQ_CRT_DATE_STR=SYSDATE"
                sqlUpd &= " WHERE LIQ_CRT_ID=" & idLiqCrt.ToString
                ' Zero affected rows means the SGI row keeps state 0 even though the STR line now
                ' exists.
                If Me._p.Core.SGI.db.EjecutarSql(sqlUpd, False) = 0 Then
                    fLog.NuevaLinea("Se ha importado la canal nº " & nAlbaran & " pero falló al marcarla como importada")
                    Return True ' OJO!!! Se considera un éxito porque está metida en STR.
                End If

                Return True

            Else
                fLog.NuevaLinea("Error generando canal")
                Return False
            End If

        Catch ex As Exception
            SW.Util.MostrarError(ex, "")
            Return False
        End Try
    End Function

    Private Sub ChVerPendientesImportar_CheckedChanged(sender As Object, e As EventArgs) Handles ChVerPendientesImportar.CheckedChanged
        ' Import is enabled only while the list shows pending rows.
        Me.BImportar.Enabled = Me.ChVerPendientesImportar.Checked
        Me.RellenarLista()
    End Sub

    Private Sub ChPendientesAsignar_CheckedChanged(sender As Object, e As EventArgs) Handles ChPendientesAsignar.CheckedChanged
        Me.RellenarLista()
    End Sub

    Private Sub TOrdenProd_ButtonClick(sender As Object, e As DevExpress.XtraEditors.Controls.ButtonPressedEventArgs) Handles TOrdenProd.ButtonClick
        Try
            ' The picker lists only production orders of type Despiece and omits cancelled ones;
            ' an empty result means the user chose nothing.
            Dim nOrden As String = Me._p.OrdenesProd.WinPantallaSeleccionarCodigo("*", , , "{OmitirAnulados} AND TipoOrden='Despiece'")
            If nOrden <> "" Then
                Me.TOrdenProd.Text = nOrden
                Me.RellenarLista()
            End If
        Catch ex As Exception
            SW.Util.MostrarError(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Refreshes the STR list directly, whichever tab is active.
    ''' </summary>
    Private Sub CoMaquila_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CoMaquila.SelectedIndexChanged

        ' Lleva refrescar al cambiar el valor del desplegable
        Me.RellenarLista_STR()

    End Sub
End Class

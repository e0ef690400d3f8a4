' Resolves a scanned or typed origin code to a record ID in ELEM_RECEPCION, shows that record's
' data, proposes a final article, and on sending writes the article and optional date, generates a
' file from a template and waits for that file to disappear. ProcesarOrigen fills the shared state
' (_id, _borrarId, the article box and the data list) and enables BEnviar. The EnabledChanged
' handler of BEnviar then locks the origin and line inputs and unlocks cancel. Enviar and
' cancelling both end in ComprobarBorrar, which deletes any record created here from a data-matrix
' read and resets the form for the next origin.
Imports StrExtensiones

Public Class XF_EncoladoVentasExternas
    ''' <summary>
    ''' Gives access to the core services and the database (dbE) used by every query, update and log
    ''' call in the form.
    ''' </summary>
    Private _strP As __QuataVan
    ''' <summary>
    ''' ID of the record currently loaded; empty means nothing is loaded, and Enviar then refuses to
    ''' send.
    ''' </summary>
    Private _id As String
    ''' <summary>
    ''' True only when ProcesarOrigen created the record itself from a data-matrix read, so
    ''' ComprobarBorrar deletes it on the next reset.
    ''' </summary>
    Private _borrarId As Boolean
    ''' <summary>
    ''' Original colour of the info label, kept so PonInfo can restore it after an error message has
    ''' turned it red.
    ''' </summary>
    Private _colorInfo As Drawing.Color
    Public Sub New(ByVal strP_ As __QuataVan)
        InitializeComponent()
        _strP = strP_
    End Sub
    ''' <summary>
    ''' LOAD
    ''' </summary>
    Private Sub XF_EncoladoVentasExternas_Load(sender As Object, e As EventArgs) Handles Me.Load
        Try
            ' Hooks the shared F12 selection events onto the article and date editors.
            SW.Form.__Eventos.ColocarEventosSeleccionarF12(TArticulo)
            SW.Form.__Eventos.ColocarEventosSeleccionarF12(TFecha)
            LInfo.Text = ""
            ' Captured before any PonInfo call can change the colour.
            _colorInfo = LInfo.ForeColor
            TPlantillaGA.Text = _strP.Core.ParametroConfiguracion("StrGA_EncoladoVExt")
            TUbicacion.Text = _strP.Core.ParametroConfiguracion("Ubica_EncoladoVExt")
            ' The line list is a semicolon-separated configuration value, e.g. "L1;L2" becomes two
            ' entries in the line combo.
            Dim lineas As String = _strP.Core.ParametroConfiguracion("Lineas_EncoladoVExt")
            If lineas <> "" Then
                Dim liis As String() = lineas.Split(";")
                StrDX.ClXtraEditors.ComboBoxEdit.ComboRellenar(CoAplicador, liis, True)
            End If
            ' The configured line is applied after the list is filled, so it can match one of the
            ' loaded entries.
            CoAplicador.Text = _strP.Core.ParametroConfiguracion("Linea_EncoladoVExt")
            If TPlantillaGA.Text = "" Then
                ' The answer is only kept in the box for this session; nothing here writes it back
                ' to configuration.
                TPlantillaGA.Text = InputBox("Plantilla con el formato a enviar")
            End If
        Catch ex As Exception
            SW.Util.MostrarError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' VACIAR LOG
    ''' </summary>
    Private Sub BLogVaciar_Click(sender As Object, e As EventArgs) Handles BLogVaciar.Click
        Try
            If MsgBox("¿Está seguro de que desea vaciar la lista del LOG?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                ListLog.Items.Clear()
            End If
        Catch ex As Exception
            SW.Util.MostrarError(ex)
        End Try
    End Sub
    ''' <summary>
    ''' COPIAR LOG
    ''' </summary>
    Private Sub BLogCopiar_Click(sender As Object, e As EventArgs) Handles BLogCopiar.Click
        Try
            StrDX.ClXtraEditors.ClXtraList.CopiaListado(ListLog)
        Catch ex As Exception
            SW.Util.MostrarError(ex)
        End Try
    End Sub
    ''' <summary>
    ''' ABRIR LOG
    ''' </summary>
    Private Sub BLog_Click(sender As Object, e As EventArgs) Handles BLog.Click
        Try
            ' Any failure opening the log screen is silently ignored.
            _strP.Core.Conexion.Log.PantallaLogs()
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' BOTON EDITAR SETUP
    ''' </summary>
    Private Sub BEditarSetup_Click(sender As Object, e As EventArgs) Handles BEditarSetup.Click
        Try
            ' The setup group starts locked; hiding the button makes unlocking one-way for the
            ' life of the form.
            GrSetup.Enabled = True
            BEditarSetup.Visible = False
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' TECLAS GLOBALES
    ''' </summary>
    Private Sub XF_EncoladoVentasExternas_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        Try
            Select Case e.KeyCode
                Case Keys.F3
                    ' F3 behaves like the send button, but only while a record is loaded and
                    ' sending is enabled.
                    If BEnviar.Enabled Then Enviar()
                Case Keys.F11
                    If MsgBox("¿Desea salir?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                        Cerrar()
                    End If
                Case Keys.Escape
                    ' Escape resets the form (deleting a temporary record) only while cancel is
                    ' enabled, i.e. while a record is loaded.
                    If BCancelar.Enabled Then
                        ComprobarBorrar()
                    End If
            End Select
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' CERRAR FORMULARIO
    ''' </summary>
    Private Function Cerrar() As Boolean
        Try
            Me.Close()
            Return True
        Catch ex As Exception
            SW.Util.MostrarError(ex)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' PONER INFO
    ''' </summary>
    Private Function PonInfo(ByVal info As String, Optional ByVal esError As Boolean = False) As Boolean
        ' Shows a message in the info label, marking errors with a suffix and red text, and always
        ' appends it to the log list as well.
        Try
            If esError Then
                info = info & " ******** "
                LInfo.ForeColor = Drawing.Color.Red
            Else
                LInfo.ForeColor = _colorInfo
            End If
            LInfo.Text = info
            GrabarLog(info)
            ' Forces a repaint so the message is visible even during the blocking wait loop in
            ' Enviar.
            Me.Refresh()
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' GRABAR LOG
    ''' </summary>
    Private Function GrabarLog(ByVal info As String) As Boolean
        ' Adds a possibly multi-line message to the top of the log list, timestamping only its
        ' first line.
        Try
            ' Normalising CRLF to LF first lets a single split on LF handle both kinds of line
            ' break.
            info = info.Replace(vbCrLf, vbLf)
            Dim liis As String() = info.Split(vbLf)
            ' Lines are inserted at position 0 from last to first so they end up in their original
            ' order; e.g. "A" & vbCrLf & "B" inserts the B line, then the timestamped A line above
            ' it.
            For i As Integer = liis.GetUpperBound(0) To 0 Step -1
                Dim xInfo As String
                ' Continuation lines are indented with spaces so they sit under the text of the
                ' timestamped line.
                If i = 0 Then xInfo = Format(Now, "G") & " - " & liis(i) Else xInfo = "                    - " & liis(i)
                ListLog.Items.Insert(0, xInfo)
            Next
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' ENVIAR
    ''' </summary>
    Private Function Enviar() As Boolean
        ' Writes the article and optional date to the loaded record, generates the output file
        ' from the template, resets the form, then waits for the file to be picked up.
        Try
            If BEnviar.Enabled Then
                If _id = "" Then
                    PonInfo("ERROR. NO HAY ID.", True)
                    _strP.Core.Utilidades.W_Ko("ERROR. NO HAY ID")
                    Return False
                End If
                ' The article is written every time, even when the box is empty.
                Dim sql As String = "UPDATE ELEM_RECEPCION SET CodArticuloCaja=" & TArticulo.Text.SQL_EntreComillas & " WHERE ID=" & _id.SQL_EntreComillas
                _strP.dbE.EjecutarSql(sql)
                ' The production date is overwritten only when the box holds a valid date;
                ' otherwise the stored date is left as it is.
                If TFecha.Text <> "" AndAlso IsDate(TFecha.Text) Then
                    Dim fecha As DateTime = TFecha.Text
                    sql = "UPDATE ELEM_RECEPCION SET FECHA_PROD=" & _strP.dbE.SQL.A_Fecha(fecha) & " WHERE ID=" & _id.SQL_EntreComillas
                    _strP.dbE.EjecutarSql(sql)
                    SW.Util.DarMensaje("Fecha actualizada!")
                End If
                Dim plantillaGA As String = TPlantillaGA.Text
                If plantillaGA <> "" Then
                    Dim archivo As String = ""
                    ' Filter passed to the template so the generated file covers only the loaded
                    ' record, referenced through the alias P.
                    Dim conDWH As String = "P.ID=" & _id.SQL_EntreComillas
                    Dim gA As New StrGeneradorArchivos.ClGeneradorArchivos
                    ' After a successful run, archivo is read as the path of the generated file,
                    ' both for the log and for the wait below.
                    If gA.EjecutarPlantilla(_strP.dbE, plantillaGA, conDWH, False, "", "", "", archivo) Then
                        _strP.Core.Conexion.Log.Registrar("Encolado_VExt", _id, "Envio", _strP.Core.Identificacion.Usuario.Codigo, "Archivo:" & archivo & vbCrLf & "Fecha forzada:" & TFecha.Text)
                        PonInfo("Archivo generado OK: " & archivo & vbCrLf & "Esperando a Bizerba...")
                        ' Resets before waiting, so _id is cleared and any temporary record is
                        ' deleted whether or not the file is later picked up.
                        ComprobarBorrar()
                        Dim t0 As DateTime = Now
                        ' Polls without pausing until the file no longer exists or more than 20
                        ' whole seconds have passed; e.g. a difference of 21 seconds shows the
                        ' warning and stops waiting.
                        Do
                            Dim dif As Long = DateDiff(DateInterval.Second, t0, Now)
                            If dif > 20 Then
                                MsgBox("BIZERBA NO HA RECOGIDO EL ARCHIVO")
                                Exit Do
                            End If
                            If System.IO.File.Exists(archivo) Then
                                ' espera que desaparezca el archivo
                            Else
                                PonInfo("Archivo recogido por Bizerba")
                                Exit Do
                            End If
                        Loop
                        ' True is returned whichever way the wait ended, since the file itself was
                        ' generated.
                        Return True
                    Else
                        PonInfo("Error generando archivo", True)
                        Return False
                    End If
                Else
                    PonInfo("No se ha definido plantilla", True)
                    Return False
                End If
            Else
                Return False
            End If
        Catch ex As Exception
            ' The full exception text goes to the info label and log in addition to the error
            ' dialog.
            PonInfo(ex.ToString)
            SW.Util.MostrarError(ex)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' CERRAR
    ''' </summary>
    Private Sub BCerrar_Click(sender As Object, e As EventArgs) Handles BCerrar.Click
        Cerrar()
    End Sub
    ''' <summary>
    ''' SELECCIÓN ARTICULO
    ''' </summary>
    Private Sub BArticulo_Click(sender As Object, e As EventArgs) Handles BArticulo.Click
        Try
            Dim dt As DataTable = Nothing
            ' Restricts the selection to articles with the continuous-label flag, using the
            ' selector's own placeholder for excluding cancelled ones.
            Dim wh As String = "CH_ETI_CONTINUO=1 AND {OmitirAnulados}"
            If _strP.Core.Empresa.Articulos.WinPantallaSeleccionar(TArticulo, "{Codigo},{Nombre}", "", False, wh, "{CampoCodigo}", False, dt) = DialogResult.OK Then
                ' The selector returns the chosen row with the code in column 0 and the name in
                ' column 1.
                Dim rr As DataRow = dt.Rows(0)
                Dim art As String = rr(0).ToString
                If art <> "" Then
                    TArticulo.Text = art
                    LNombreArticulo.Text = rr(1).ToString
                End If
            End If
        Catch ex As Exception
            SW.Util.MostrarError(ex)
        End Try
    End Sub
    ''' <summary>
    ''' BOTON ENVIAR
    ''' </summary>
    Private Sub BEnviar_Click(sender As Object, e As EventArgs) Handles BEnviar.Click
        Enviar()
    End Sub
    ''' <summary>
    ''' TECLAS CON EL TEXTO
    ''' </summary>
    Private Sub TORIGEN_KeyDown(sender As Object, e As KeyEventArgs) Handles TOrigen.KeyDown
        Try
            ' Only Enter triggers processing; an empty box is ignored.
            If e.KeyCode = Keys.Enter Then
                Dim codigoOrigen As String = TOrigen.Text
                If codigoOrigen <> "" Then
                    ProcesarOrigen(codigoOrigen)
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' COMPROBAR BORRAR
    ''' </summary>
    Private Function ComprobarBorrar() As Boolean
        ' Deletes the record if this form created it, then clears all per-record state and inputs
        ' so the next origin can be read.
        Try
            If _id <> "" Then
                If _borrarId Then
                    ' Saving deleted elements is switched off only around this delete and set back
                    ' to True afterwards; the delete result is not checked.
                    _strP.Core.Empresa.ProduccionElementos.GuardarElementosBorrados = False
                    If _strP.Core.Empresa.ProduccionElementos.Borrar(_id) Then

                    End If
                    _strP.Core.Empresa.ProduccionElementos.GuardarElementosBorrados = True
                End If
            End If
            LId.Text = ""
            _id = ""
            _borrarId = False
            ListDatos.Items.Clear()
            ' Disabling send fires the EnabledChanged handler, which re-enables the origin box, so
            ' the focus call below lands on an enabled control.
            BEnviar.Enabled = False
            TOrigen.Text = ""
            TArticulo.Text = ""
            TFecha.Text = ""
            LNombreArticulo.Text = ""
            TOrigen.Focus()
            TOrigen.SelectAll()
            Return True
        Catch ex As Exception
            SW.Util.MostrarError(ex)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' PROCESAR ORIGEN
    ''' </summary>
    Private Function ProcesarOrigen(ByVal origen As String) As Boolean
        Try
            ' Resetting first deletes any temporary record from the previous read and clears _id
            ' before the new origin is resolved.
            ComprobarBorrar()
            Dim ubi As String = TUbicacion.Text
            PonInfo("Procesando origen: " & origen)
            ' Origins are told apart by prefix and length: "00" prefix, longer than 20 characters,
            ' exactly 4, or exactly 13.
            If origen = "" Then
                Return False
            ElseIf origen.Length < 3 Then
                PonInfo("Origen incorrecto:" & origen)
                Return False
            ElseIf origen.Substring(0, 2) = "00" Then

                ' For EsECM companies, a "00" code with that fixed text at position 3 or a total
                ' length of 9 is read through SGI first; a result longer than 13 characters is
                ' turned into an ID and processed again.
                If _strP.Core.Sistema.Empresa.EsECM AndAlso (origen.Substring(3, 6) = "843602" OrElse origen.Length = 9) Then ' ES UN AR
                    Dim id As String = _strP.Core.SGI.LeerPalet(origen)
                    If id.Length > 13 Then
                        id = _strP.Core.Empresa.ProduccionElementos.IdDadoPale(id, False, False)
                        ' The recursive call resets the form again and sends the resolved value
                        ' back through the same length checks.
                        Return ProcesarOrigen(id)
                    End If
                End If

                _id = _strP.Core.Empresa.ProduccionElementos.IdDadoPale(origen)
            ElseIf origen.Length > 20 Then
                Dim codArticulo As String = "", codLote1 As String = "", fProd As DateTime
                Dim cantidad As Decimal = 0, nSerie As Long
                Dim paisOrigen As String = "", paisCrianza As String = "", paisSacrificio As String = ""
                Dim paisDespiece As String = "", nSDespiece As String = "", nsMatadero As String = ""
                If _strP.Core.Utilidades.ProcesarDatamatrix(origen, codArticulo, codLote1, fProd, cantidad, nSerie, paisOrigen, paisCrianza, paisSacrificio, paisDespiece, nsMatadero, nSDespiece) Then
                    Dim _cols() As String = Nothing
                    Dim _valores() As Object = Nothing
                    ' Country and registration columns are added only for EsECM and only when a
                    ' lot was read; otherwise the column and value arrays stay Nothing.
                    If _strP.Core.Sistema.Empresa.EsECM Then
                        If codLote1 <> "" Then
                            _strP.Core.dbE.CV_Incrementar(_cols, _valores, "PAIS_ORIGEN", paisOrigen)
                            _strP.Core.dbE.CV_Incrementar(_cols, _valores, "PAIS_CRIANZA", paisCrianza)
                            _strP.Core.dbE.CV_Incrementar(_cols, _valores, "PAIS_SACRIFICIO", paisSacrificio)
                            _strP.Core.dbE.CV_Incrementar(_cols, _valores, "PAIS_DESPIECE", paisDespiece)
                            _strP.Core.dbE.CV_Incrementar(_cols, _valores, "NRS_DESPIECE", nSDespiece)
                            _strP.Core.dbE.CV_Incrementar(_cols, _valores, "NRS_MATADERO", nsMatadero)
                        End If
                    End If
                    Dim nLot As New StrTrazaCore.__Logistica(_strP.Core, StrTrazaCore.__Core.__Empresa.__Produccion.__TiposRegistros.tiposRegistro.Caja, codArticulo, cantidad)
                    ' Creates a new box-type record with the parsed date used for both dates,
                    ' state Correcto and the setup location, and marks it for deletion on the next
                    ' reset.
                    _id = _strP.Core.Empresa.ProduccionElementos.Nuevo_PT(nLot, fProd, fProd, nSerie, codLote1, StrTrazaCore.__Core.__Empresa.__ProduccionElementos.Estados.Correcto, ubi, "", _cols, _valores)
                    _borrarId = True
                Else
                    PonInfo("DATOS INSUFICIENTES. NO HAY ARTICULO NI LOTE", True)
                    Return False
                End If
            Else
                If origen.Length = 4 Then
                    Dim id4 As String = _strP.Core.Empresa.ProduccionElementos.IdDadoIdCorto(origen)
                    ' Recursion happens only when the short-ID lookup returns something different
                    ' from the input, so an unchanged result cannot loop.
                    If id4 <> "" AndAlso id4 <> origen Then
                        Return ProcesarOrigen(id4)
                    Else
                        PonInfo("No encontrado: " & origen, True)
                        Return False
                    End If
                ElseIf origen.Length = 13 Then
                    ' A 13-character code is taken as the ID directly; other lengths leave _id
                    ' empty and end in the "no valid ID" message.
                    _id = origen
                End If
            End If
            If _id <> "" Then
                Dim sql As String = "SELECT COD_ARTICULO,LOTE2,FECHA_PROD,PAIS_ORIGEN,PAIS_CRIANZA,NRS_MATADERO,NRS_DESPIECE,COD_UBICACION FROM ELEM_RECEPCION"
                sql = sql & " WHERE ID=" & _id.SQL_EntreComillas
                Dim rr As DataRow = _strP.dbE.DimeDataRow(sql)
                ' Reading the record confirms the ID exists; if it does not, _id is cleared so
                ' sending stays disabled.
                If rr Is Nothing Then
                    Dim msg As String = "ID " & _id & " NO ENCONTRADO"
                    PonInfo(msg, True)
                    _strP.Core.Utilidades.W_Ko(msg)
                    _id = ""
                    _strP.Core.Conexion.Log.Registrar("Encolado_VExt", "Err", "Leer", _strP.Core.Identificacion.Usuario.Codigo, "Origen no encontrado:" & origen)
                    Return False
                End If
                ' Marks the record provisional and stores the selected line; the article box was
                ' emptied by the reset at the start, and the article actually sent is written
                ' later by Enviar.
                _strP.Core.Empresa.ProduccionElementos.Actualizar(_id, {"Provisional", "LineaProdDestino", "CodArticuloCaja"}, {1, CoAplicador.Text, TArticulo.Text})
                ' The location is changed only when it differs from the configured one.
                If rr("COD_UBICACION").ToString <> ubi Then _strP.Core.Empresa.ProduccionElementos.CambiarUbicacion(_id, ubi)
                'REFRESCAR CV
                Dim artOrigen As String = rr(0).ToString
                Dim artFinal As String = ""
                'VER SI SE HA CAMBIADO EL ARTICULO ORIGEN ORIGINAL POR EL FINAL
                Dim sqlArFinal As String = "select distinct l.formula,A.Nombre from MRP_FormulasLin L JOIN ARTICULOS A ON A.COD_ARTICULO=L.Formula where L.TipoFormula ='TRABUCADO' and L.codarticulo=" & artOrigen.SQL_EntreComillas
                Dim rArFinal As DataTable = _strP.Core.dbE.DataTable(sqlArFinal)
                If rArFinal Is Nothing OrElse rArFinal.Rows.Count = 0 Then
                ElseIf rArFinal.Rows.Count = 1 Then
                    artFinal = rArFinal.Rows(0)(0).ToString
                Else
                    artFinal = _strP.Core.Utilidades.W_SeleccionTactil("Seleccione ARTICULO FINAL", rArFinal)
                End If
                ' An empty result from the selection also falls back to the read article.
                If artFinal = "" Then artFinal = artOrigen
                ' Setting the article box fires EditValueChanged, which refreshes the name and the
                ' variant combo through RellenaArticulo.
                TArticulo.Text = artFinal
                LNombreArticulo.Text = _strP.Core.Empresa.Articulos.DimeNombre(artFinal)
                LId.Text = _id
                PonInfo("ID Leido " & _id)
                ListDatos.Items.Add("Codigo leído:     " & artOrigen)
                ListDatos.Items.Add("Lote:       " & rr(1).ToString)
                ' The production date is shown in short date format when it is a date, otherwise
                ' as raw text.
                If IsDate(rr(2)) Then
                    ListDatos.Items.Add("F.despiece: " & Format(CDate(rr(2)), "d"))
                Else
                    ListDatos.Items.Add("F.despiece: " & rr(2).ToString)
                End If

                ListDatos.Items.Add("Origen:     " & rr(3).ToString)
                ListDatos.Items.Add("Crianza:    " & rr(4).ToString)
                ListDatos.Items.Add("Nrs.matadero: " & rr(5).ToString)
                ListDatos.Items.Add("Nrs.despiece: " & rr(6).ToString)
                ' Enabling send locks the origin box and the line combo and enables cancel through
                ' the EnabledChanged handler.
                BEnviar.Enabled = True
                _strP.Core.Conexion.Log.Registrar("Encolado_VExt", _id, "Leer", _strP.Core.Identificacion.Usuario.Codigo, "Origen:" & origen)
                Return True
            Else
                PonInfo("No se ha encontrado un ID válido", True)
                Return False
            End If
        Catch ex As Exception
            PonInfo(ex.ToString, True)
            SW.Util.MostrarError(ex)
            Return True
        End Try
    End Function
    ''' <summary>
    ''' CAMBIO DE ESTADO BOTON ENVIO
    ''' </summary>
    Private Sub BEnviar_EnabledChanged(sender As Object, e As EventArgs) Handles BEnviar.EnabledChanged
        ' Keeps reading and sending mutually exclusive: while a record is loaded, no new origin or
        ' line can be entered, only sent or cancelled.
        CoAplicador.Enabled = Not BEnviar.Enabled
        TOrigen.Enabled = Not BEnviar.Enabled
        BCancelar.Enabled = BEnviar.Enabled
    End Sub
    ''' <summary>
    ''' BOTON CANCELAR
    ''' </summary>
    Private Sub BCancelar_Click(sender As Object, e As EventArgs) Handles BCancelar.Click
        Try
            ComprobarBorrar()
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' ACTIVATED
    ''' </summary>
    Private Sub XF_EncoladoVentasExternas_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        Try
            ' The origin box is focused only on the first tab and only when a new read is allowed.
            If XtraTabC.SelectedTabPageIndex = 0 Then
                If TOrigen.Enabled Then
                    TOrigen.Focus()
                    TOrigen.SelectAll()
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' RELLENARARTICULO
    ''' </summary>
    Private Function RellenaArticulo() As Boolean
        ' Refreshes the article name and fills the variant combo for the article, valid at the
        ' date in the box, or at the current time if that is not a valid date.
        Try
            If TArticulo.Text = "" Then
                LNombreArticulo.Text = ""
            Else
                LNombreArticulo.Text = _strP.Core.Empresa.Articulos.DimeNombre(TArticulo.Text)
            End If
            Dim fecha As DateTime
            If IsDate(TFecha.Text) Then fecha = TFecha.Text Else fecha = Now
            _strP.Core.Empresa.ArtVariantes.RellenaVariantes(CoVariante, TArticulo.Text, fecha)
            Return True
        Catch ex As Exception
            SW.Util.MostrarError(ex)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' BOTON FECHA
    ''' </summary>
    Private Sub BFecha_Click(sender As Object, e As EventArgs) Handles BFecha.Click
        Try
            SW.Util.MostrarCalendario(TFecha)
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' DOBLE CLICK FECHA
    ''' </summary>
    Private Sub LFecha_DoubleClick(sender As Object, e As EventArgs) Handles LFecha.DoubleClick
        ' Double-clicking the date label clears the date, so Enviar leaves the stored production
        ' date unchanged.
        TFecha.Text = ""
    End Sub
    ''' <summary>
    ''' CAMBIO EDITVALUE ARTICULO
    ''' </summary>
    Private Sub TArticulo_EditValueChanged(sender As Object, e As EventArgs) Handles TArticulo.EditValueChanged
        ' Every change to the article, whether typed, selected or set by code, refreshes the name
        ' and variants.
        RellenaArticulo()
    End Sub
End Class

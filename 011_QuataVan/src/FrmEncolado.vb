' A Windows form that sends a production lot's data as a generated file to an external consumer
' and keeps a running log of progress. The constructor stores the lot id and production line, and
' Load fills the template box and line combo from configuration parameters. Enviar runs the
' file-generator template filtered by the lot id, clears the form through ComprobarBorrar, then
' polls until the output file disappears or the wait runs out. PonInfo shows each status in LInfo
' and hands it to GrabarLog, which prepends it to ListLog. Whether BEnviar is enabled decides
' which inputs can be edited, through its EnabledChanged handler.
Imports DevExpress.XtraEditors.Controls
Imports System.Windows.Forms
Imports System.IO
Imports StrSGA
Imports VALRITO.Data
Imports StrTrazaCore
Imports StrTrazaApi
Imports System.Data
Imports StrExtensiones
Imports SW.Form
Imports DxFW
Imports VALRITO

Public Class FrmEncolado
    ''' <summary>
    ''' Application context: Core supplies configuration, articles and utilities, and Db is passed
    ''' to the file generator.
    ''' </summary>
    Dim _strP As __QuataVan
    ''' <summary>
    ''' LInfo's colour as captured in Load, so PonInfo can restore it after an error message has
    ''' turned the label red.
    ''' </summary>
    Dim _colorInfo As Drawing.Color
    Dim _lineaPr As String
    ''' <summary>
    ''' Lot id used in the generator filter; zero means there is no lot, and ComprobarBorrar resets
    ''' it to zero.
    ''' </summary>
    Dim _idLote As Integer

    ''' <summary>
    ''' An empty lineaProduccion_ makes Load fall back to the configured default line.
    ''' </summary>
    Public Sub New(strP_ As __QuataVan, idLote_ As Integer, lineaProduccion_ As String)
        InitializeComponent()
        _strP = strP_
        _lineaPr = lineaProduccion_
        _idLote = idLote_
    End Sub

    ''' <summary>
    ''' Unlocks the setup group and hides this button. Nothing here locks the group again.
    ''' </summary>
    Private Sub BEditarSetup_Click(sender As Object, e As EventArgs) Handles BEditarSetup.Click
        Try
            GrSetup.Enabled = True
            BEditarSetup.Visible = False
        Catch ex As Exception
        End Try
    End Sub

    Private Sub BLogVaciar_Click(sender As Object, e As EventArgs) Handles BLogVaciar.Click
        Try
            If MsgBox("¿Está seguro de que desea vaciar la lista del LOG?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                ListLog.Items.Clear()
            End If
        Catch ex As Exception
            SW.Util.MostrarError(ex, "")
        End Try
    End Sub

    Private Sub BLogCopiar_Click(sender As Object, e As EventArgs) Handles BLogCopiar.Click
        DxFW.List.ListBox_.CopyList(ListLog)
    End Sub

    Private Sub BLog_Click(sender As Object, e As EventArgs) Handles BLog.Click
        Try
            StrDX.__Log.__PantallaLogs(_strP.Core.AppDb, "")
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' F3 sends only while BEnviar is enabled. F11 closes after confirmation. Escape clears the
    ''' form only while BCancelar is enabled, and BCancelar follows BEnviar through
    ''' BEnviar_EnabledChanged.
    ''' </summary>
    Private Sub XF_Encolado_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        Try
            Select Case e.KeyCode
                Case Keys.F3
                    If BEnviar.Enabled = True Then
                        Enviar()
                    End If

                Case Keys.F11
                    If MsgBox("¿Desea salir?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then Cerrar()

                Case Keys.Escape
                    If BCancelar.Enabled = True Then
                        ComprobarBorrar()
                    End If
            End Select

        Catch ex As Exception
        End Try
    End Sub

    Private Function Cerrar() As Boolean
        Try
            Me.Close()
            Return True
        Catch ex As Exception
            SW.Util.MostrarError(ex, "")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Errors get a trailing asterisk marker and red text, and other messages restore the original
    ''' colour. Refresh repaints at once, so messages appear even while Enviar is blocking the UI in
    ''' its polling loop.
    ''' </summary>
    Private Function PonInfo(info As String, Optional esError As Boolean = False) As Boolean

        Try
            If esError = True Then
                info = info & " ******** "
                LInfo.ForeColor = Drawing.Color.Red
            Else
                LInfo.ForeColor = _colorInfo
            End If

            LInfo.Text = info
            GrabarLog(info)
            Me.Refresh()

            Return True
        Catch ex As Exception

            Return False
        End Try
    End Function

    ''' <summary>
    ''' Multi-line text is split on LF after converting CRLF, and the lines are inserted at index 0
    ''' from last to first, so they keep their order with the newest message on top. For "A" + LF +
    ''' "B", "   - B" is inserted first and then "&lt;time&gt; - A", so the timestamped line sits
    ''' above its continuation.
    ''' </summary>
    Private Function GrabarLog(info As String) As Boolean

        Try
            info = info.Replace(vbCrLf, vbLf)
            Dim ss As String() = info.Split(vbLf)
            Dim n As Integer = ss.GetUpperBound(0)

            For x = n To 0 Step -1
                Dim infoL As String
                If x = 0 Then
                    infoL = Format(Now, "G") & " - " & ss(x)
                Else
                    infoL = "                    - " & ss(x)
                End If

                ListLog.Items.Insert(0, infoL)
            Next

            Return True
        Catch ex As Exception

            Return False
        End Try
    End Function

    Private Sub BCerrar_Click(sender As Object, e As EventArgs) Handles BCerrar.Click
        Cerrar()
    End Sub

    Private Sub FrmEncolado_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            ' Hooks F12 selection behaviour onto the article and date fields.
            SW.Form.__Eventos.ColocarEventosSeleccionarF12(TArticulo)
            SW.Form.__Eventos.ColocarEventosSeleccionarF12(TFecha)

            LInfo.Text = ""

            Me._colorInfo = LInfo.ForeColor


            Me.TPlantillaGA.Text = _strP.Core.ParametroConfiguracion("StrGA_Encolado", False)
            ' Lineas_Encolado is a semicolon-separated list, so "L1;L2" fills the combo with two
            ' entries.
            Dim lineasStr As String = _strP.Core.ParametroConfiguracion("Lineas_Encolado", False)
            If lineasStr <> "" Then
                Dim lineas As String() = lineasStr.Split(";")
                StrDX.ClXtraEditors.ComboBoxEdit.ComboRellenar(Me.CoAplicador, lineas, True, "", False, False, False)
            End If
            If _lineaPr = "" Then
                CoAplicador.Text = _strP.Core.ParametroConfiguracion("Linea_Encolado", False)
            Else
                CoAplicador.Text = _lineaPr
            End If

            ' If no template is configured, the user is asked for one. Cancelling the prompt
            ' leaves the box empty, and Enviar then reports that no template is defined.
            If Me.TPlantillaGA.Text = "" Then
                Me.TPlantillaGA.Text = InputBox("Plantilla con el formato a enviar")
            End If


        Catch ex As Exception
            SW.Util.MostrarError(ex, "")
        End Try
    End Sub

    Private Function Enviar() As Boolean

        Try
            If BEnviar.Enabled = True Then


                ' Both the stored id and the visible lot text must be present before anything is
                ' generated.
                If _idLote = 0 OrElse String.IsNullOrWhiteSpace(TLote.Text) Then
                    PonInfo("ERROR. NO HAY LOTE.", True)
                    _strP.Core.Utilidades.W_Ko("ERROR. NO HAY LOTE", 0, False)
                    Return False
                End If

                Dim plantilla As String = Me.TPlantillaGA.Text
                If plantilla <> "" Then
                    Dim rutaRet As String = ""
                    ' _idLote is an Integer, so the filter is always numeric, for example
                    ' "L.IdLote=125".
                    Dim where As String = "L.IdLote=" & _idLote.ToString

                    Dim oGA As New StrGeneradorArchivos.ClGeneradorArchivos()

                    If oGA.EjecutarPlantilla(_strP.Db, plantilla, where, False, "", "", "", rutaRet) = True Then
                        PonInfo("Archivo generado OK: " & rutaRet & vbCrLf & "Esperando a Bizerba...")
                        ' The form is cleared and _idLote reset right after generation. This is
                        ' safe for the send because the filter string was built beforehand.
                        ComprobarBorrar()

                        ' The consumer signals pickup by deleting the file. The loop spins on the
                        ' UI thread without sleeping and ends when the file is gone or DateDiff
                        ' exceeds 20 whole seconds. It returns True either way, and a timeout is
                        ' reported only through the message box.
                        Dim inicio As Date = Now
                        Const espera As Integer = 20

                        While True
                            If DateDiff(DateInterval.Second, inicio, Now) > espera Then
                                MsgBox("BIZERBA NO HA RECOGIDO EL ARCHIVO")
                                Exit While
                            End If
                            If File.Exists(rutaRet) = True Then
                            Else
                                PonInfo("Archivo recogido por Bizerba")
                                Exit While
                            End If
                        End While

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
            ' The exception text also goes into the log, but without the error marker.
            PonInfo(ex.ToString)
            SW.Util.MostrarError(ex, "")
            Return False
        End Try
    End Function

    Private Sub BArticulo_Click(sender As Object, e As EventArgs) Handles BArticulo.Click
        Try
            Dim dtReturn As DataTable = Nothing

            ' Only articles with CH_ETI_CONTINUO=1 are offered. The brace tokens are passed
            ' unchanged to WinPantallaSeleccionar, and the returned row's column 0 is read as the
            ' code and column 1 as the name.
            Dim where As String = "CH_ETI_CONTINUO=1 AND {OmitirAnulados}"
            If _strP.Core.Empresa.Articulos.WinPantallaSeleccionar(TArticulo, "{Codigo},{Nombre}", "", False, where, "{CampoCodigo}", False, dtReturn, "") = Windows.Forms.DialogResult.OK Then
                Dim roRet As DataRow = dtReturn.Rows(0)
                Dim cod As String = roRet(0).ToString
                If cod <> "" Then
                    TArticulo.Text = cod
                    LNombreArticulo.Text = roRet(1).ToString
                End If
            End If

        Catch ex As Exception
            SW.Util.MostrarError(ex, "")
        End Try
    End Sub

    Private Sub BEnviar_Click(sender As Object, e As EventArgs) Handles BEnviar.Click
        Enviar()
    End Sub

    ''' <summary>
    ''' Resets the lot and article inputs and disables BEnviar. Through BEnviar_EnabledChanged, that
    ''' unlocks CoAplicador and TLote and disables BCancelar.
    ''' </summary>
    Private Function ComprobarBorrar() As Boolean
        Try
            TIdLote.Text = ""
            _idLote = 0
            ListDatos.Items.Clear()
            BEnviar.Enabled = False
            TLote.Text = ""
            TArticulo.Text = ""
            TFecha.Text = ""
            LNombreArticulo.Text = ""

            Return True
        Catch ex As Exception
            SW.Util.MostrarError(ex, "")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Classifies a scanned string by prefix and length, after first clearing the form. Pallet
    ''' codes and 4-character short ids are converted to another id and processed again recursively.
    ''' Strings of 3 characters or more that match no early-return branch continue to the article
    ''' update at the end.
    ''' </summary>
    Private Function ProcesarOrigen(origen As String) As Boolean

        Try
            ComprobarBorrar()
            PonInfo("Procesando origen: " & origen)

            If origen = "" Then Return False

            If origen.Length < 3 Then
                PonInfo("Origen incorrecto:" & origen)
                Return False
            End If

            ' Substring(3, 6) is evaluated before the length test, so a "00" origin shorter than 9
            ' characters throws and is handled in Catch.
            If origen.Substring(0, 2) = "00" Then
                If _strP.Core.CompanyIsMELVAVEL Then
                    If origen.Substring(3, 6) = "843602" OrElse origen.Length = 9 Then
                        Dim idDado As String = _strP.Core.SGI.LeerPalet(origen, "", Date.MinValue)
                        ' A pallet read longer than 13 characters is converted into a pallet id
                        ' before recursing.
                        If idDado.Length > 13 Then
                            idDado = _strP.Core.Empresa.ProduccionElementos.IdDadoPale(idDado, False, __Core.__Empresa.__ProduccionAgrupaciones.TipoAgrupaciones.Pale, Nothing)
                        End If
                        Return ProcesarOrigen(idDado)
                    End If

                End If

            ElseIf origen.Length > 20 Then
                Dim codArticulo As String = ""
                Dim lote As String = ""
                Dim fechaCad As Date
                Dim kgs As Decimal = 0
                Dim d As New __Core.DatosTrazabilidad
                If _strP.Core.Utilidades.ProcesarDatamatrix(origen, codArticulo, lote, fechaCad, kgs, d, "", "") = True Then
                    If _strP.Core.CompanyIsMELVAVEL Then
                        If lote <> "" Then

                        End If
                    End If
                    Dim log As New __Logistica(_strP.Core, __Core.__Empresa.__Produccion.__TiposRegistros.tiposRegistro.Expedicion, codArticulo, kgs, 0, 1, False, 0, "")
                Else
                    PonInfo("DATOS INSUFICIENTES. NO HAY ARTICULO NI LOTE", True)
                    Return False
                End If

            ElseIf origen.Length = 4 Then
                Dim idDado As String = _strP.Core.Empresa.ProduccionElementos.IdDadoIdCorto(origen)
                ' Recursion happens only when the lookup returns a different, non-empty id, so an
                ' unchanged value cannot loop forever.
                If idDado <> "" AndAlso idDado <> origen Then
                    Return ProcesarOrigen(idDado)
                Else
                    PonInfo("No encontrado: " & origen, True)
                    Return False
                End If

            ElseIf origen.Length = 13 Then

            End If


            Dim pedido As String() = {"Provisional", "LineaProdDestino", "CodArticuloCaja"}
            Dim datos As Object() = {1, Me.CoAplicador.Text, TArticulo.Text}
            Dim articulo As String = ""


            If articulo = "" Then

            End If

            ' Setting TArticulo also raises EditValueChanged, which looks up the name label again.
            TArticulo.Text = articulo
            LNombreArticulo.Text = _strP.Core.Empresa.Articulos.DimeNombre(articulo)
            Return True

        Catch ex As Exception
            PonInfo(ex.ToString, True)
            SW.Util.MostrarError(ex, "")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' While sending is possible, the line and lot inputs are locked and Cancel is available.
    ''' Disabling BEnviar reverses all three.
    ''' </summary>
    Private Sub BEnviar_EnabledChanged(sender As Object, e As EventArgs) Handles BEnviar.EnabledChanged
        CoAplicador.Enabled = Not BEnviar.Enabled
        TLote.Enabled = Not BEnviar.Enabled
        BCancelar.Enabled = BEnviar.Enabled
    End Sub

    Private Sub BCancelar_Click(sender As Object, e As EventArgs) Handles BCancelar.Click
        Try
            ComprobarBorrar()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub TArticulo_EditValueChanged(sender As Object, e As EventArgs) Handles TArticulo.EditValueChanged
        Try
            ' An empty code clears the name without a lookup; any other text triggers a name
            ' lookup on every edit.
            If TArticulo.Text = "" Then
                LNombreArticulo.Text = ""
            Else
                LNombreArticulo.Text = _strP.Core.Empresa.Articulos.DimeNombre(TArticulo.Text)
            End If

        Catch ex As Exception
            SW.Util.MostrarError(ex, "")
        End Try
    End Sub

    Private Sub BFecha_Click(sender As Object, e As EventArgs) Handles BFecha.Click
        Try
            SW.Util.MostrarCalendario(TFecha, "")
        Catch ex As Exception
        End Try
    End Sub

    Private Sub LFecha_DoubleClick(sender As Object, e As EventArgs) Handles LFecha.DoubleClick
        ' Double-clicking the date label clears the date filter.
        TFecha.Text = ""
    End Sub
End Class

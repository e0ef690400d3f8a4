' Sets up the pallet form and its opening sequence. The constructor hands the core context and the
' selection controls to a helper object, creates a product helper, and stores the optional id and
' no-label flag. The load handler then binds the scale controls, starts the label printers, clears
' the screen, restores the window position and processes any initial id. Every method reaches the
' core through _StrP, which reads it back from the helper, so nothing here works before the
' constructor has created that helper.
Imports System.Windows.Forms
Imports DevExpress.Utils
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views.Grid
Imports VALRITO.Data
Imports VALRITO.Types
Imports StrTrazaCore.__Core.__Empresa

Partial Public Class FPesajePalets
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' strP_ is not kept in a field of its own; it lives only inside the selection helper. The id
    ''' and noEtiquetar arguments are just stored here and are acted on in the load handler.
    ''' </summary>
    Public Sub New(ByVal strP_ As __QuataVan, Optional ByVal id As String = "", Optional ByVal noEtiquetar As Boolean = False)
        InitializeComponent()
        _Aux_SeleccionPaletDePedido = New __Aux_SeleccionPaletDePedido(strP_, TFechaEntrega, BFechaEntrega, CoNPalets, BMasPalets, BMenosPalets, CoNCajas, BMasCajas, BMenosCajas, CoNUnidades, BMasUnidades, BMenosUnidades, CoCliente, BCliente, CoCentro, BCentro, CoPedido, BPedido, CoArticulo, BArticulo, B0palets, B1palets, B2palets, B48, B72, B0, CoLineaProduccion, BLineaProduccion)
        _producto = New StrTrazaCore.__Core.__Empresa.__Producto(strP_.Core, LInfoComEti)
        _idInicial = id
        _noEtiquetar = noEtiquetar
    End Sub

    ''' <summary>
    ''' Returns Nothing until the helper exists. A call such as _StrP.Core at that point throws,
    ''' which RegistrarLog catches and turns into False.
    ''' </summary>
    Private ReadOnly Property _StrP As __QuataVan
        Get
            If _Aux_SeleccionPaletDePedido Is Nothing Then
                Return Nothing
            Else
                Return _Aux_SeleccionPaletDePedido.StrP
            End If
        End Get
    End Property


    ''' <summary>
    ''' Any exception from the core logger is shown to the user and becomes False, so a logging
    ''' failure never stops the caller.
    ''' </summary>
    Private Function RegistrarLog(ByVal texto As String, Optional ByVal ko As Boolean = False) As Boolean
        'Registra en el log y en la textbox log de esta pantalla la cadena y el número de registros leídos
        Try
            Return _StrP.Core.Utilidades.RegistrarLog("PesajePalets", texto, ko, ListLog)
        Catch ex As Exception
            SW.Util.MostrarError(ex)
            Return False
        End Try
    End Function


    ''' <summary>
    ''' The order matters: the scale and printers are set up before Vaciar clears the fields, and
    ''' the initial id is processed only after that reset. An exception at any step shows the error
    ''' and skips the rest of the load.
    ''' </summary>
    Private Sub FPesajePalets_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            _StrP.Core.Utilidades.Basculas.CargarBasculaActual(CoBasculas, CoTara, TPesoBruto, LPesoNeto, Nothing,
                                                                TimerPeso, BPesoBruto, LPesoRecibido, LLTara)

            IniciarSistemaEtiquetado()

            Vaciar()
            SW.Form.Posicion.Recuperar(Me, "_PesPalet")

            CoTara.Enabled = False
            TId.Focus()

            _formCargado = True

            RegistrarLog("Pantalla iniciada por " & _StrP.Core.Authentication?.User?.UserCode)
            RegistrarLog("IdInicial:" & _idInicial)


            ' With labelling turned off, the reprint button and both label controls are hidden,
            ' and the save button's caption says that saving also closes the form.
            If _noEtiquetar Then
                BRepetirEtiqueta.Visible = False
                StrEti.Visible = False
                StrEtiMulti.Visible = False
                BGrabar.Text = "(F3) Grabar y cerrar"
            End If

            ' An empty id means nothing is preselected. Any other id is processed straight away,
            ' without waiting for the user to type it.
            If _idInicial <> "" Then
                ProcesarId(_idInicial)
            End If

            ' The setting defaults to False when it is missing, and it can only switch the check
            ' on, never off.
            If _StrP.Core.ParametroConfiguracion_bool("PTComprExisteEncol", False) Then
                ChComprobarExisteEncol.Checked = True
            End If


        Catch ex As Exception
            SW.Util.MostrarError(ex)
        End Try
    End Sub


    ''' <summary>
    ''' Returns the screen to its no-pallet state and zeroes _id, _sscc and the record count. The
    ''' detail grid is emptied only if it has been created. If any step throws, the fields after it
    ''' stay as they were and the method returns False.
    ''' </summary>
    Private Function Vaciar() As Boolean
        'Actualiza la pantalla al estado sin palet
        Try
            Me.LPesoBrutoTeorico.Text = ""
            Me.LDesvPeso.Text = ""
            Me.LTaraCajas.Text = ""
            Me.LTaraBarquetas.Text = ""
            Me.LTaraPalet.Text = ""
            Me.LTaraNetoTeorico.Text = ""

            'Cambiado para evitar confusiones. No va a estar activa la fecha producción creo
            Me.LFechaProduccion.Text = ""
            Me.LFechaProduccion.Visible = False

            Me.LLFechaProduccion.Visible = False

            Me.B0.Text = "0"

            Me.LTipoCaja.Text = ""
            Me.LTipoPalet.Text = ""
            Me.ListLotesPalet.Items.Clear()

            Me.LID.Text = ""
            Me.LInfoCom.Text = ""

            Me.TPesoBruto.Text = ""

            Me.BModificarID.Enabled = False

            _id = ""
            _sscc = ""
            _numeroRegistros = 0

            If _strGridDetalle IsNot Nothing Then _strGridDetalle.VaciarLista()

            Return True

        Catch ex As Exception
            SW.Util.MostrarError(ex)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' The template is read from a setting key built with plant code "F", for example
    ''' "EtiEnfardado2_F", and falls back to "ZEBRA" when empty. The multi-lot printer is started
    ''' only if the first printer starts, and its result is ignored, so True means only that the
    ''' first one started.
    ''' </summary>
    Private Function IniciarSistemaEtiquetado() As Boolean
        'Inicia el sistema de etiquetado
        Try
            Dim fabrica As String = "F"
            Dim template As String
            Dim idTemplate2 As Integer = 0

            template = _StrP.Core.ParametroConfiguracion("EtiEnfardado2_" & fabrica)
            If template = "" Then template = "ZEBRA"

            If StrEti.Iniciar(_StrP.Core, StrTrazaCore.__Core.__Utilidades.__Etiquetado.TiposEtiqueta.etiqueta_agrupadora, template, idTemplate2) Then

                template = _StrP.Core.ParametroConfiguracion("EtiMultilote_" & fabrica)
                If template = "" Then template = "ZEBRA"

                If StrEtiMulti.Iniciar(_StrP.Core, StrTrazaCore.__Core.__Utilidades.__Etiquetado.TiposEtiqueta.etiqueta_agrupadora, template, idTemplate2) Then

                End If

                Return True
            Else
                Return False
            End If

        Catch ex As Exception
            SW.Util.MostrarError(ex)
            Return False
        End Try

    End Function

    Private Sub BCerrar_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BCerrar.Click
        Cerrar()
    End Sub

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
    ''' F11 closes the form. F3 saves only while BGrabar is enabled; otherwise it puts focus back on
    ''' the id box with its text selected. Exceptions here are silently discarded.
    ''' </summary>
    Private Sub FPesajePalets_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        Try

            Select Case e.KeyCode

                Case Keys.F11
                    Cerrar()

                Case Keys.F3
                    'Si está activo grabamos el etiquetado y el pesaje, si no enfocamos el código de palet
                    If BGrabar.Enabled Then
                        Grabar()
                    Else
                        TId.Focus()
                        TId.SelectAll()
                    End If

            End Select

        Catch ex As Exception

        End Try
    End Sub
End Class

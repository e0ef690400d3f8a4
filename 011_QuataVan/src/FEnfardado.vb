' Operates a pallet wrapping station: it connects to the wrapping line's PLC, reacts to the PLC's
' "pallet in position" events for weighing and for two labelling stations, and records weights,
' wrapping dates and labels against the production elements found for each pallet code. Each PLC
' event fills a label, waits a configured pause and then clicks the matching button. The button
' handler does the work and tells the PLC the step is done, so an operator can press the same
' button again if the PLC does not acknowledge. Pallet codes starting with "0000" mean wrap only,
' and weighing and labelling skip them. Every step appends to a running log string that
' RegistrarLog writes out at the end.
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Views.Grid.ViewInfo
Imports StrTrazaApi
Imports AppPLCsToSTR
Imports StrTrazaCore
Imports System.Windows.Forms
Imports StrMaestroDX
Imports SL
Imports DevExpress.Utils
Imports DevExpress.XtraEditors.Repository
Imports StrExtensiones

Public Class FEnfardado
    ''' <summary>
    ''' Set on the first Activated event so that the window layout and the automatic PLC connection
    ''' happen only once.
    ''' </summary>
    Dim _activado As Boolean
    Dim _strP As __QuataVan
    ''' <summary>
    ''' Declared WithEvents so the Handles clauses below attach to each new instance as soon as it
    ''' is assigned; it is Nothing while disconnected.
    ''' </summary>
    Private WithEvents _plc As __Enfardado
    ''' <summary>
    ''' Keeps the application object through which every configuration, database, scale and label
    ''' call in this form is made.
    ''' </summary>
    Public Sub New(strP_ As __QuataVan)

        ' Llamada necesaria para el diseñador.
        InitializeComponent()

        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().
        _strP = strP_

    End Sub
#Region "Menu"

    ''' <summary>
    ''' ConectarPLC already clears _plc on a refused start. Clearing it here as well also covers the
    ''' exception path, where the object was created but not started.
    ''' </summary>
    Private Sub BConectarPlc_Click(sender As Object, e As EventArgs) Handles BConectarPlc.Click
        If Not ConectarPLC() Then
            _plc = Nothing
        End If

    End Sub

    ''' <summary>
    ''' On success it places the PLC's own window directly under this form at full form width. It
    ''' then shows the buttons that need a connection and hides the connect button. That button
    ''' visibility is what later code checks to see whether the PLC is connected.
    ''' </summary>
    Private Function ConectarPLC() As Boolean
        Try
            _plc = New __Enfardado
            If _plc.IniciarPLCNET() Then
                _plc.FormPrincipal.Left = 0
                _plc.FormPrincipal.Width = Width
                _plc.FormPrincipal.Top = Top + Height
                BDesconectarPlc.Visible = True
                BTeclearCodPalet.Visible = True
                BEnfardadoManual.Visible = True
                BSoloEnfardar.Visible = True
                BConectarPlc.Visible = False
                PanelPales.Visible = True
                Return True
            Else
                _plc = Nothing
                Return False
            End If
        Catch ex As Exception
            SW.Util.MostrarError(ex, "")
            Return False
        End Try

    End Function

    ''' <summary>
    ''' With no PLC object it counts as already disconnected. The buttons go back to their
    ''' disconnected state only if FinalizarPlcNet succeeds, so a failed shutdown leaves the PLC
    ''' controls visible.
    ''' </summary>
    Private Function DesconectarPLC() As Boolean
        Try
            Dim desconectado As Boolean
            If _plc Is Nothing Then
                desconectado = True
            Else
                If _plc.FinalizarPlcNet Then
                    desconectado = True
                Else
                    desconectado = False
                End If
            End If

            If desconectado Then
                BDesconectarPlc.Visible = Not desconectado
                BTeclearCodPalet.Visible = Not desconectado
                BEnfardadoManual.Visible = Not desconectado
                BSoloEnfardar.Visible = Not desconectado
                BConectarPlc.Visible = desconectado
                PanelPales.Visible = Not desconectado
            End If

            Return desconectado

        Catch ex As Exception
            SW.Util.MostrarError(ex, "")
            Return False
        End Try
    End Function

    Private Sub BCerrar_Click(sender As Object, e As EventArgs) Handles BCerrar.Click
        PulsarCerrar()
    End Sub

    ''' <summary>
    ''' Returns False only if Close throws. FormClosing then runs and disconnects the PLC.
    ''' </summary>
    Private Function PulsarCerrar() As Boolean
        Try
            Me.Close()
            Return True
        Catch ex As Exception
            SW.Util.MostrarError(ex, "")
            Return False
        End Try
    End Function

    Private Sub BDesconectarPlc_Click(sender As Object, e As EventArgs) Handles BDesconectarPlc.Click
        DesconectarPLC()
    End Sub
#End Region

    ''' <summary>
    ''' Raised by the PLC when a pallet reaches labelling station 1. Any configured pause below 10
    ''' ms is raised to 10 ms, so the label and button are drawn before the automatic click runs
    ''' BPaletPos1_Click.
    ''' </summary>
    Private Sub _plc_PaleEnPosicionEtiquetado1(numeroPale As String) Handles _plc.PaleEnPosicionEtiquetado1
        Try
            RegistrarLog("ETI1:" & numeroPale, False, False)
            LPaletEti1.Text = numeroPale
            LPaletEti1.Visible = True
            LPaletEti1.Refresh()
            BPaletPos1.Visible = True
            BPaletPos1.Refresh()
            Refresh()
            Dim pausaEti = _strP.Core.ParametroConfiguracion("EnfardPausaEti_ms", False).A_Integer(False)
            If pausaEti < 10 Then
                pausaEti = 10
            End If
            Sistema.Pausa(pausaEti)
            BPaletPos1.PerformClick()
        Catch ex As Exception
            SW.Util.MostrarError(ex, "")
        End Try
    End Sub
    ''' <summary>
    ''' Same sequence as station 1, but using the station 2 label and button, so the work is done by
    ''' BPaletPos2_Click.
    ''' </summary>
    Private Sub _plc_PaleEnPosicionEtiquetado2(numeroPale As String) Handles _plc.PaleEnPosicionEtiquetado2
        Try
            RegistrarLog("ETI2:" & numeroPale, False, False)
            LPaletEti2.Text = numeroPale
            LPaletEti2.Visible = True
            LPaletEti2.Refresh()
            BPaletPos2.Visible = True
            BPaletPos2.Refresh()
            Refresh()
            Dim pausaEti = _strP.Core.ParametroConfiguracion("EnfardPausaEti_ms", False).A_Integer(False)
            If pausaEti < 10 Then
                pausaEti = 10
            End If
            Sistema.Pausa(pausaEti)
            BPaletPos2.PerformClick()
        Catch ex As Exception
            SW.Util.MostrarError(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' The pause comes from its own setting, EnfardPausaBasc_ms, with the same 10 ms minimum, and
    ''' it gives the scale time before BPaletPesaje_Click reads it.
    ''' </summary>
    Private Sub _plc_PaleEnPosicionPesaje(numeroPale As String) Handles _plc.PaleEnPosicionPesaje
        Try
            RegistrarLog("Evento pesaje:" & numeroPale, False, False)
            LPaletPosPesaje.Text = numeroPale
            LPaletPosPesaje.Visible = True
            LPaletPosPesaje.Refresh()
            BPaletPesaje.Visible = True
            BPaletPesaje.Refresh()
            Refresh()
            'Pausar para que la báscula se estabilice
            Dim pausaBasc = _strP.Core.ParametroConfiguracion("EnfardPausaBasc_ms", False).A_Integer(False)
            If pausaBasc < 10 Then
                pausaBasc = 10
            End If
            Sistema.Pausa(pausaBasc)
            BPaletPesaje.PerformClick()
        Catch ex As Exception
            SW.Util.MostrarError(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Builds each entry as direction, general date-time and status, then the text. For example, a
    ''' response without error becomes "&lt;- ", the date-time, a space, " OK :" and then the text.
    ''' The result goes to the shared "Enfardado" log and is also shown in the LLog list. Exceptions
    ''' are swallowed and return False, so logging never interrupts the calling step.
    ''' </summary>
    Public Function RegistrarLog(texto As String, esRespuesta As Boolean, esError As Boolean) As Boolean
        Try
            Dim sentido As String
            If esRespuesta Then
                sentido = "<- "
            Else
                sentido = "-> "
            End If
            sentido &= Format(Now, "G") & " "
            If esError Then
                sentido &= "*ERR:"
            Else
                sentido &= " OK :"
            End If
            texto = sentido & texto
            Return _strP.Core.Utilidades.RegistrarLog("Enfardado", texto, False, LLog)
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Clears the pallet labels and loads the current scale into the weight controls. The timer
    ''' handed over is presumably what refreshes the gross weight display.
    ''' </summary>
    Private Sub FEnfardado_Load(sender As Object, e As EventArgs) Handles Me.Load
        Try
            LPaletPosPesaje.Text = ""
            LPaletEti1.Text = ""
            LPaletEti2.Text = ""


            ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            'Cargar báscula
            ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            _strP.Core.Utilidades.Basculas.CargarBasculaActual(CoBasculas, CoTara, TPesoBruto, LPesoNeto, Nothing, TimerPeso, BPesoBruto, LPesoRecibido, LLTara)
            LInfoCom.Text = ""
            TPesoBruto.Text = ""
            ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

        Catch ex As Exception
            SW.Util.MostrarError(ex, "")
        End Try
    End Sub


    ''' <summary>
    ''' The visible disconnect button is taken as the sign of a live connection.
    ''' </summary>
    Private Sub FEnfardado_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Try
            If BDesconectarPlc.Visible Then
                DesconectarPLC()
            End If
        Catch ex As Exception
            SW.Util.MostrarError(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' The whole weighing path builds one log string and writes it in Finally, even after the early
    ''' Exit Sub statements.
    ''' </summary>
    Private Sub BPaletPesaje_Click(sender As Object, e As EventArgs) Handles BPaletPesaje.Click
        Dim err As Boolean = False
        Dim log As String = "Bascula:"
        Try
            Dim pesoActual As Decimal
            pesoActual = _strP.Core.Utilidades.Basculas.BasculaActual.LeerPeso
            Dim codigoPale As String = LPaletPosPesaje.Text
            log &= pesoActual.ToString & ":" & codigoPale & ":"
            ' A zero reading leaves the pallet pending and does not acknowledge the PLC, so the
            ' button stays visible for a retry.
            If pesoActual = 0 Then
                Exit Sub
            End If
            ' Continues only when the PLC accepts the weight. _lpr is updated only inside this
            ' branch.
            If _plc.PalePesado(codigoPale, pesoActual) Then
                log &= "PlcOK:"
                'Evitar que el PLC repita rapidamente una lectura
                If Math.Abs(DateDiff(DateInterval.Second, _lpr, Now)) >= 5 Then

                    ' Wrap-only pallets are acknowledged to the PLC but nothing is recorded. This
                    ' exit also skips the _lpr update.
                    If codigoPale.Length >= 4 AndAlso codigoPale.Substring(0, 4) = "0000" Then
                        log &= "SoloEnfardado:"
                        BPaletPesaje.Visible = False
                        LPaletPosPesaje.Text = ""
                        Exit Sub
                    End If
                    Dim idsPale As DataTable = Nothing
                    ' Looks up the element id for the pallet code and fills idsPale with every id
                    ' on the pallet. An empty result means the pallet is unknown.
                    Dim idAsignado As String = _strP.Core.Empresa.ProduccionElementos.IdDadoPale(codigoPale, False, __Core.__Empresa.__ProduccionAgrupaciones.TipoAgrupaciones.Pale, idsPale)
                    If idAsignado = "" Then
                        log &= "No encontrado:" & codigoPale
                        _strP.Core.Utilidades.W_Ko("Id no encontrado para el palet " & codigoPale, 0, False)
                    Else
                        Dim etiquetado As Boolean
                        Dim etiquetadoManual As Boolean
                        etiquetado = True
                        ' Reached only when at least 5 s have passed since the last weighing. If
                        ' the same pallet comes back within 9 s, the weight is still assigned but
                        ' with etiquetado False. For example, a repeat after 7 s passes the 5 s
                        ' check, fails the 9 s check and is stored unlabelled.
                        If codigoPale = _lpc Then
                            'Evitar que repita durante unos segundos
                            If Math.Abs(DateDiff(DateInterval.Second, Now, _lpr)) < 9 Then
                                etiquetado = False
                            End If
                        End If
                        _lpc = codigoPale
                        ' Spreads the gross weight over all ids in idsPale.
                        If _strP.Core.Empresa.ProduccionAgrupaciones.AsignarPesoBrutoPaletConVariosIds(idsPale, pesoActual, etiquetado) Then
                            log &= "ActOk:"

                            ' Stamps FechaEnfardado with the database's GETDATE() on every row. A
                            ' failure here is swallowed, and the log then lacks "F.Enf.Ok:" while
                            ' the flow carries on.
                            Try
                                For Each d As DataRow In idsPale.Rows
                                    _strP.Core.Empresa.ProduccionElementos.Actualizar(d, New String() {"FechaEnfardado"}, New Object() {"GETDATE()"}, Nothing, "", False, False, True)
                                Next
                                log &= "F.Enf.Ok:"
                            Catch ex As Exception

                            End Try


                            _strP.Core.Utilidades.W_Ok("Peso OK para el pale " & codigoPale, 0)
                            ' Manual labelling is forced by the checkbox or decided by the
                            ' elements of the pallet. It uses the second printer, whose extra
                            ' copies are set by EtiEnfardado2_Copias.
                            etiquetadoManual = ChEtiManual.Checked OrElse _strP.Core.Empresa.ProduccionElementos.EnfardadoSacarEtiquetaManual(idsPale)
                            If etiquetadoManual Then
                                log &= "EtiMan."
                                SW.Util.DarMensaje("Etiqueta manual......")
                                If EnviarEtiqueta(codigoPale, False) Then
                                    log &= "Ok"
                                    _strP.Core.Utilidades.W_Ok("Etiqueta manual OK:" & codigoPale, 0)
                                Else
                                    log &= "ERR"
                                End If
                            End If


                        Else
                            ' Adds diagnostics to the log for each id: whether it exists, whether
                            ' its Destino is not "Almacen", and whether it already had a non-zero
                            ' net weight.
                            log &= "ErrorActualizando:"
                            For Each d As DataRow In idsPale.Rows
                                Dim id = d(0).ToString
                                If Not String.IsNullOrWhiteSpace(id) Then
                                    If _strP.Core.Empresa.ProduccionElementos.Existe(id, "", "", "", False, True) Then
                                        log &= "ID:" & id & ":"
                                        Dim Peso As Double
                                        _strP.Core.Empresa.ProduccionElementos.DimePesoNeto(id, Peso, 0, 0, 0, 0, Nothing)
                                        Dim estado As String = _strP.Core.Empresa.ProduccionElementos.ValorCampo_s(d, "Destino")
                                        If estado <> "Almacen" Then
                                            log &= "No está en almacen:" & estado
                                        End If
                                        If Peso <> 0 Then
                                            log &= "Ya tenia peso bruto:" & Format(Peso, _strP.Core.WeightFormat) & ":"
                                        End If

                                    Else
                                        log &= "NO EXISTE ID:" & id & ":"
                                    End If
                                End If
                            Next
                            _strP.Core.Utilidades.W_Ko("Error actualizando peso para el pale " & codigoPale, 0, False)
                        End If
                        ' Clears the pending pallet after both a successful and a failed update,
                        ' so a failed pallet is not weighed again automatically.
                        BPaletPesaje.Visible = False
                        LPaletPosPesaje.Text = ""
                    End If
                End If
                ' Every acknowledged weighing restarts the 5 s window. A PLC that repeats the
                ' event more often than every 5 s is therefore ignored until it pauses.
                _lpr = Now
            End If
        Catch ex As Exception
            SW.Util.MostrarError(ex, "")
            err = True
            log &= ex.ToString
        Finally
            RegistrarLog(log, True, err)
        End Try
    End Sub
    ''' <summary>
    ''' Starts at DateTime.MinValue, so the first weighing always passes the 5 s check.
    ''' </summary>
    Dim _lpr As DateTime 'última vez que se pesó un palet
    ''' <summary>
    ''' Starts as Nothing, so the first pallet never counts as a repeat.
    ''' </summary>
    Dim _lpc As String 'último palet pesado
    ''' <summary>
    ''' Prints the automatic label first and then acknowledges to the PLC. The pallet is cleared
    ''' only when the PLC accepts, so on failure the button stays for another attempt.
    ''' </summary>
    Private Sub BPaletPos1_Click(sender As Object, e As EventArgs) Handles BPaletPos1.Click
        Dim err As Boolean = False
        Dim log As String = "Pos1:"
        Try
            If EnviarEtiqueta(LPaletEti1.Text, True) Then
                log &= "EtiOK:"
            Else
                log &= "EtiErr:"
            End If
            If _plc.PaleEtiquetado1(LPaletEti1.Text) Then
                BPaletPos1.Visible = False
                LPaletEti1.Text = ""
                log &= "PlcOK:"
            End If
        Catch ex As Exception
            SW.Util.MostrarError(ex, "")
            err = True
            log &= ex.ToString
        Finally
            RegistrarLog(log, True, err)
        End Try
    End Sub

    ''' <summary>
    ''' automatica chooses printer 1, otherwise printer 2. It returns True for wrap-only pallets,
    ''' for unknown pallets (after a warning) and whether or not printing succeeded. False comes
    ''' only from an exception, so callers' "EtiOK" means only that nothing threw.
    ''' </summary>
    Private Function EnviarEtiqueta(pale As String, automatica As Boolean) As Boolean
        Try
            Dim cual As Int32
            If automatica Then
                cual = 1
            Else
                cual = 2
            End If
            If pale.Length >= 4 AndAlso pale.Substring(0, 4) = "0000" Then
                RegistrarLog("Etiquetado" & cual.ToString & ": Solo_Enfardado", True, False)
                Return True
            End If
            Dim id As String = _strP.Core.Empresa.ProduccionElementos.IdDadoPale(pale, False, __Core.__Empresa.__ProduccionAgrupaciones.TipoAgrupaciones.Pale, Nothing)
            If id = "" Then
                RegistrarLog("Id no encontrado para el palé " & pale, True, True)
                _strP.Core.Utilidades.W_Ko("Id no encontrado para el palé " & pale, 0, False)
                Return True
            End If

            ' Reads the article and state of the element from ELEM_RECEPCION, with the id escaped
            ' by ToSql. An empty state is treated as "F", so the label setting key is suffixed
            ' with the state, for example EtiEnfardado_F.
            Dim datos = _strP.Core.Empresa.Datarow("COD_ARTICULO,ESTADO", "ELEM_RECEPCION", "ID=" & _strP.Db.ToSql(id), "")
            Dim codArti As String = datos(0).ToString
            Dim estado As String = datos(1).ToString
            If estado = "" Then estado = "F"
            Dim etiqueta As String
            ' If the setting for this state is empty, each printer falls back to its own fixed
            ' default label name.
            If automatica Then
                etiqueta = _strP.Core.ParametroConfiguracion("EtiEnfardado_" & estado, False)
                If etiqueta = "" Then
                    etiqueta = "DATAMAX"
                End If
            Else
                etiqueta = _strP.Core.ParametroConfiguracion("EtiEnfardado2_" & estado, False)
                If etiqueta = "" Then
                    etiqueta = "ZEBRA"
                End If
            End If

            If _strP.Core.Empresa.ProduccionElementos.EnviarEtiqueta("", id,
                                                    etiqueta, LInfoComEti, pale, cual) Then
                RegistrarLog("Etiquetadora:" & cual & " OK" &
                 " palet:" & pale &
                                " ID:" & id &
                                 " Etiqueta:" & etiqueta, False, False)
            Else
                RegistrarLog("Etiquetadora:" & cual & " __" &
                 " palet:" & pale &
                                " ID:" & id &
                                 " Etiqueta:" & etiqueta, False, False)
            End If
            ' Extra copies apply only to the manual printer. With EtiEnfardado2_Copias = 3 the
            ' loop runs for 2 and 3, giving three labels in total. Values of 1 or less print just
            ' the first one.
            If Not automatica Then
                'Si no es automatica, se podrían poner más copias de la etiqueta
                Dim cc As Int32 = _strP.Core.Db.GetValue_int(_strP.Core.ParametroConfiguracion("EtiEnfardado2_Copias", False))
                If cc > 1 Then
                    For i = 2 To cc
                        If _strP.Core.Empresa.ProduccionElementos.EnviarEtiqueta("", id,
                                                    etiqueta, LInfoComEti, pale, cual) Then
                            RegistrarLog("Etiquetadora:" & cual & " OK" &
                         " palet:" & pale &
                                        " ID:" & id &
                                         " Etiqueta:" & etiqueta, False, False)
                        Else
                            RegistrarLog("Etiquetadora:" & cual & " __" &
                             " palet:" & pale &
                                        " ID:" & id &
                                         " Etiqueta:" & etiqueta, False, False)
                        End If
                    Next
                End If
            End If
            Return True
        Catch ex As Exception
            SW.Util.MostrarError(ex, "")
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Mirror of BPaletPos1_Click for labelling station 2.
    ''' </summary>
    Private Sub BPaletPos2_Click(sender As Object, e As EventArgs) Handles BPaletPos2.Click
        Dim err As Boolean = False
        Dim log As String = "Pos2:"
        Try
            If EnviarEtiqueta(LPaletEti2.Text, True) Then
                log &= "EtiOK:"
            Else
                log &= "EtiErr:"
            End If
            If _plc.PaleEtiquetado2(LPaletEti2.Text) Then
                BPaletPos2.Visible = False
                LPaletEti2.Text = ""
                log &= "PlcOK:"
            End If
        Catch ex As Exception
            SW.Util.MostrarError(ex, "")
            err = True
            log &= ex.ToString
        Finally
            RegistrarLog(log, True, err)
        End Try
    End Sub
    ''' <summary>
    ''' On first activation it fills the primary monitor's width and leaves 200 px free at the
    ''' bottom. ConectarPLC places the PLC window in that space, just below this form, and then
    ''' connects automatically.
    ''' </summary>
    Private Sub FEnfardado_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        Try
            If Not _activado Then
                _activado = True

                Top = 0
                Left = 0
                Dim res = SystemInformation.PrimaryMonitorSize
                Width = res.Width
                Height = res.Height - 200
                BConectarPlc_Click(Nothing, Nothing)
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' A connection is inferred from the visible disconnect button. The manual dialog receives the
    ''' live PLC object and this form.
    ''' </summary>
    Private Sub BEnfardadoManual_Click(sender As Object, e As EventArgs) Handles BEnfardadoManual.Click
        Try
            If BDesconectarPlc.Visible Then
                Dim f As New FEnfardadoManual(_plc, _strP, Me)
                f.ShowDialog()
            Else
                MsgBox("PLC no activo")
            End If
        Catch ex As Exception
            SW.Util.MostrarError(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Test path for reprinting an automatic label for a typed pallet code. It is reached by
    ''' double-clicking the station 1 caption or by clicking the test link.
    ''' </summary>
    Private Sub LLPosicionEti1_DoubleClick(sender As Object, e As EventArgs) Handles LLPosicionEti1.DoubleClick, LTestEtiqueta.Click
        Try
            Dim p = InputBox("Palé:")
            If p <> "" Then
                EnviarEtiqueta(p, True)
            Else
                SW.Util.DarMensaje("Cancelado")
            End If
        Catch ex As Exception
            SW.Util.MostrarError(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Checks whether a typed pallet would get a manual label and, after confirmation, prints it on
    ''' the second printer. No PLC is needed.
    ''' </summary>
    Private Sub LTest_Click(sender As Object, e As EventArgs) Handles LTestEtiManual.Click
        Dim pale = InputBox("Pale")
        If pale = "" Then
            Exit Sub
        End If
        If ChEtiManual.Checked OrElse _strP.Core.Empresa.ProduccionElementos.EnfardadoSacarEtiquetaManual(DimeIds(pale)) Then
            If MsgBox("La etiqueta es manual. ¿La envío?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                If EnviarEtiqueta(pale, False) Then
                    SW.Util.DarMensaje("Ok")
                End If
            End If
        Else
            MsgBox("La etiqueta del palet " & pale & " no es manual")
        End If
    End Sub

    ''' <summary>
    ''' A 13-character input is taken as an element id itself. Anything else is looked up as a
    ''' pallet code, and the first column of the ids found is returned. It returns Nothing when
    ''' nothing is found.
    ''' </summary>
    Private Function DimeIds(pale As String) As String()
        If pale.Length = 13 Then
            'si llega un id...
            Return New String() {pale}
        End If
        Dim ids As DataTable = Nothing
        _strP.Core.Empresa.ProduccionElementos.IdDadoPale(pale, False, __Core.__Empresa.__ProduccionAgrupaciones.TipoAgrupaciones.Pale, ids)
        If ids IsNot Nothing Then
            Return ids.A_Array(0)
        End If
        Return Nothing
    End Function

    ''' <summary>
    ''' Hidden trigger that shows the two label test links.
    ''' </summary>
    Private Sub LOpcionesEti_DoubleClick(sender As Object, e As EventArgs) Handles LOpcionesEti.DoubleClick
        Try
            LTestEtiqueta.Visible = True
            LTestEtiManual.Visible = True
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Reports a pallet entering the line to the PLC. The code is trimmed, and codes shorter than 4
    ''' characters are rejected, since the "0000" prefix test needs four characters. Wrap-only codes
    ''' skip the id lookup and use a non-empty marker, so they pass the not-found check.
    ''' </summary>
    Private Function RegistrarEntradaPalet(codPalet As String) As Boolean
        If _plc Is Nothing Then
            MsgBox("Debe estar conectado al PLC para registrar entrada de palets")
            Return False
        End If
        If String.IsNullOrWhiteSpace(codPalet) Then Return False
        codPalet = codPalet.Trim
        If codPalet.Length < 4 Then
            Dim log = "Palet incorrecto: " & codPalet
            RegistrarLog(log, False, True)
            _strP.Core.Utilidades.W_Ko(log, 0, False)
            Return False
        End If
        Dim idsPale As DataTable = Nothing
        Dim idAsignado As String
        If codPalet.Substring(0, 4) = "0000" Then
            idAsignado = "Solo_enfardar"
        Else
            idAsignado = _strP.Core.Empresa.ProduccionElementos.IdDadoPale(codPalet, False, __Core.__Empresa.__ProduccionAgrupaciones.TipoAgrupaciones.Pale, idsPale)
        End If
        If idAsignado = "" Then
            Dim log = "Palet no encontrado: " & codPalet
            RegistrarLog(log, False, True)
            _strP.Core.Utilidades.W_Ko(log, 0, False)
            Return False
        End If
        Dim ids As String() = idsPale.A_Array(0)
        RegistrarLog("Comunicando palet al PLC: " & codPalet & " ID:" & String.Join(",", ids), False, False)
        If _plc.NuevoPaletEnEntrada(codPalet) Then
            RegistrarLog("OK: " & codPalet, True, False)
            _strP.Core.Utilidades.W_Ok("OK - " & codPalet, 0)
            Return True
        Else
            RegistrarLog("ERROR: " & codPalet, True, True)
            SW.Util.DarMensaje("ERROR REGISTRANDO PALET " & codPalet)
            Return False
        End If

    End Function

    ''' <summary>
    ''' The code is read through the application's own input box and passed on unchanged to
    ''' RegistrarEntradaPalet, which checks it.
    ''' </summary>
    Private Sub BTeclearCodPalet_Click(sender As Object, e As EventArgs) Handles BTeclearCodPalet.Click
        Try
            If _plc Is Nothing Then
                MsgBox("Debe conectarse antes al PLC")
                Exit Sub
            End If
            Dim palet As String = ""
            If SW.Util.StrInputBox("CODIGO DE PALET:", palet, True, False, "", False, False, True, False, False) Then
                RegistrarEntradaPalet(palet)
            End If

        Catch ex As Exception
            SW.Util.MostrarError(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Shows the full selected log line. With nothing selected, the exception is swallowed.
    ''' </summary>
    Private Sub LLog_DoubleClick(sender As Object, e As EventArgs) Handles LLog.DoubleClick
        Try
            MsgBox(LLog.SelectedItem.ToString)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' After confirmation it builds a wrap-only code of "0000", the minutes and seconds, and a
    ''' three-character recipe. Recipe settings not exactly 3 characters long become "010". For
    ''' example, at minute 07 and second 42 the code is "00000742010", which has 11 characters.
    ''' </summary>
    Private Sub BSoloEnfardar_Click(sender As Object, e As EventArgs) Handles BSoloEnfardar.Click
        Try
            Dim t As String = "Esta opción solo enfardará:"
            t &= vbCrLf & " · SIN PESAR, SIN ETIQUETAR"
            t &= vbCrLf & " · SIN REGISTRAR DATOS DEL PALET"
            t &= vbCrLf & "¿Desea continuar?"
            If Not _strP.Core.Utilidades.W_SiNo(t) Then
                Exit Sub
            End If

            Dim receta As String = _strP.Core.ParametroConfiguracion("RecetaSoloEnfardado", False)
            If receta.Length <> 3 Then
                receta = "010"
            End If

            Dim codSoloEnfardar = "0000" & Format(Now, "mmss") & receta
            RegistrarEntradaPalet(codSoloEnfardar)
        Catch ex As Exception
            SW.Util.MostrarError(ex, "")
        End Try
    End Sub
End Class

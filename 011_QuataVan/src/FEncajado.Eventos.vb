' Event handlers for the packing form. Load picks the planned production line, reconciles it with
' the labeler line, writes an audit entry and then starts automatic (PLC robot) or manual
' palletizing. Label changes form chains: the OT number sets the article code, which reloads the
' article, its price and the lot controls. The next OT number leads to the next article name the
' same way. Box and unit counters recompute pending amounts, whose colour spreads to the
' neighbouring labels, and a timer reloads the current OT periodically. Closing must disconnect
' the PLC first, or it is cancelled.
Imports AppPLCsToSTR.__Paletizador
Imports DevExpress.Xpo.DB.Helpers
Imports VALRITO.Types
Imports StrExtensiones
Imports StrPortal
Imports StrTrazaCore._Portal
Imports StrTrazaCore.__Core
Imports StrTrazaCore.__Core.__Empresa
Imports StrTrazaCore.__Core.__Empresa.__Archivos.__Clientes.__TipoCaracteres
Imports StrTrazaCore.__Core.__Empresa.__Produccion
Imports StrTrazaCore.__Core.__Empresa.__Produccion.__Articulos

Partial Public Class FEncajado
    Inherits DevExpress.XtraEditors.XtraForm

    ''' <summary>
    ''' Setup runs in a fixed order: clear the OT display, ask for the planned line, build the
    ''' chart, resolve the labeler line, audit, then choose the palletizing mode. _formCargado
    ''' becomes True only when the whole sequence runs without an exception. Any exception leaves it
    ''' unset and shows the error instead.
    ''' </summary>
    Private Sub FEncajado_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            Text = $"ENCAJADO {My.Application.Info.Version}"
            LQr.Text = ""

            VaciarOT()

            LPaletStr.Text = ""
            LPaletRobot.Text = ""
            LPaletRobot2.Text = ""

            ' An empty selection means the operator cancelled. The form then closes before any
            ' chart, PLC or audit work is done.
            _LineaProd_Plan = _StrP.Core.Empresa.ProduccionLineas.WinPantallaSeleccionarCodigo("{Codigo},{Nombre}", "", False, "{OmitirAnulados}", "{CampoCodigo}", False, Nothing, "", ";")
            If _LineaProd_Plan = "" Then
                _StrP.Core.Utilidades.W_Ko("No ha seleccionado ninguna línea de producción", 0, False)
                Close()
                Exit Sub
            End If
            ' Format(Now, "d") gives today's short date text, and CDate turns it back into a Date
            ' at midnight. The chart therefore starts at the beginning of today.
            _grafico = New __GraficoProduccion(_StrP.Db, Pict1, CDate(Format(Now, "d")), __GraficoProduccion.tiposGrafico.Evolucion, _LineaProd_Plan)

            ' LineaProd_Real is the labeler line. When it is empty, the planned line becomes the
            ' final line. When both are equal, LNLineaFinal keeps what it already shows.
            If LineaProd_Real = "" Then
                LNLineaFinal.Text = _LineaProd_Plan
            ElseIf LineaProd_Real <> _LineaProd_Plan Then
                MsgBox("Vamos a producir lo de otra línea!!!")

                Dim etiquetadoraElegida As Boolean = False
                'Sacamos las etiquetadora de la línea que va a producir....
                If LNLineaFinal.Text.Length >= 2 AndAlso _LineaProd_Plan.Length >= 2 Then
                    Dim linea01 As String = LineaProd_Real.Substring(LineaProd_Real.Length - 2)
                    Dim linea02 As String = _LineaProd_Plan.Substring(_LineaProd_Plan.Length - 2)

                    If linea01 <> linea02 Then
                        Dim estela As String = ""
                        While True
                            If SW.Util.StrInputBox($"Línea de la ETIQUETADORA{vbCrLf}{linea01}/{linea02}", estela, True, False, "", False, False, True, False, False) Then
                                Select Case estela
                                    Case linea01
                                        etiquetadoraElegida = True
                                        Exit While
                                    Case linea02
                                        LNLineaFinal.Text = _LineaProd_Plan
                                        etiquetadoraElegida = True
                                        Exit While
                                    Case Else
                                        Continue While
                                End Select
                            Else
                                Me.Close()
                                Exit Sub
                            End If
                        End While
                    End If
                End If

                ' This is reached when no suffix was typed, for example when both suffixes are
                ' equal. A Yes/No question then decides whose labeler is used. Answering No to the
                ' follow-up confirmation closes the form.
                If Not etiquetadoraElegida Then
                    If MsgBox($"¿La etiquetadora es la de la línea {LineaProd_Real}?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                        If MsgBox($"Vamos a producir lo planificado para la línea {_LineaProd_Plan} pero etiquetado en la línea {LineaProd_Real}¿Está seguro?", MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                            Me.Close()
                            Exit Sub
                        End If
                    Else
                        LNLineaFinal.Text = _LineaProd_Plan
                        If MsgBox($"Vamos a producir lo planificado para la línea {_LineaProd_Plan} y que fue etiquetado en esa misma línea. ¿Está seguro?", MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                            Me.Close()
                            Exit Sub
                        End If
                    End If
                End If

            End If

            ' The audit entry is written before the palletizing mode is chosen. It is therefore
            ' recorded even if the PLC connection fails afterwards.
            Dim textoAuditoria = $"Puesto:{_StrP.Core.WorkStationCode} LineaFinal(etiquetadora):{LineaProd_Real} Linea Plan:{_LineaProd_Plan}"
            _StrP.Core.InsertNewAuditLog("Encajado", $"1", $"Inicio", 30, textoAuditoria)

            'Activo o no la comunicación
            If _StrP.Core.ParametroConfiguracion_bool("PaletizadoAutomatico", False) Then
                _lineaRobotPaletizado = _StrP.Core.Empresa.ProduccionLineas.ValorCampo_int({LineaProd_Real}, "LineaRobotPaletizado")
            Else
                _lineaRobotPaletizado = 0
            End If
            PanelEncajado.Visible = True

            _StrP.Core.Empresa.ProduccionLineas.WinRellenaCombo(CoLinea, False, "{OmitirAnulados}", "Orden", False, False, _LineaProd_Plan, "", False)

            ' An empty RecetaEnfardado parameter falls back to "021". Assigning TEnfardado.Text
            ' fires the three-digit check in TEnfardado_EditValueChanged.
            Dim recetaEnfardado As String = _StrP.Core.ParametroConfiguracion("RecetaEnfardado", False)
            If recetaEnfardado = "" Then recetaEnfardado = "021"
            TEnfardado.Text = recetaEnfardado

            ' Automatic mode needs a robot line above zero and an explicit Yes. If the PLC
            ' connection fails, Close is requested, but the label texts below are still set and
            ' _formCargado still becomes True.
            If _lineaRobotPaletizado > 0 AndAlso MsgBox("¿Iniciamos en modo de paletizado AUTOMATICO?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                If Not ConectarPLC(_lineaRobotPaletizado) Then
                    MsgBox("Error conectando con el PLC")
                    Close()
                Else
                    RegistrarLog("INICIADO PALETIZADO AUTOMATICO", False, False)
                End If

                LLUltimoPalet.Text = "Palet actual STR:"
                LRobotPaletizado.Text = $"Robot paletizado: {Format(_lineaRobotPaletizado, "")}"
                BFinalizarPale.Text = "(F3) INICIAR PALET"
            Else
                ' The manual branch forces _lineaRobotPaletizado to 0, even when a robot line
                ' exists and the operator answered No. It hides the robot pallet labels and starts
                ' the initial OT; the automatic branch does not call IniciarOtInicial here.
                RegistrarLog("INICIADO PALETIZADO MANUAL", False, False)
                _lineaRobotPaletizado = 0
                LRobotPaletizado.Text = $"Paletizado manual"
                LEstadoRobot.Text = ""
                LLPaletRobot.Visible = False
                LPaletRobot.Visible = False
                LPaletRobot2.Visible = False
                LEstadoRobot.BackColor = Color.Green

                IniciarOtInicial()
            End If
            _formCargado = True
        Catch ex As Exception
            SW.Util.MostrarError(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Tab data is loaded lazily. The OT grid and the lot grid are refilled each time their page is
    ''' selected.
    ''' </summary>
    Private Sub XtraTabC_SelectedPageChanged(sender As Object, e As DevExpress.XtraTab.TabPageChangedEventArgs) Handles XtraTabC.SelectedPageChanged
        Try
            If XtraTabC.SelectedTabPage Is XtraTabPageOT Then
                RellenarOOTT()
            ElseIf XtraTabC.SelectedTabPage Is XtraTabPageTestigos Then
                RellenaLotes()
            End If
        Catch ex As Exception
            SW.Util.MostrarError(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Pending boxes equal the total rounded up minus the boxes produced. Example: total "40.5" and
    ''' produced "12" give 41 - 12 = 29. Errors are swallowed, leaving the old value, and writing
    ''' LPaleCajasPte fires its colour handler.
    ''' </summary>
    Private Sub LPaleCajasProd_TextChanged(sender As Object, e As EventArgs) Handles LPaleCajasProd.TextChanged, LPaleCajasTotal.TextChanged
        Try
            Dim udsTotal = CInt(Math.Ceiling(LPaleCajasTotal.Text.A_Decimal(False)))
            Dim udsProd = LPaleCajasProd.Text.A_Integer(False)
            Dim udsPte = udsTotal - udsProd
            LPaleCajasPte.Text = udsPte.ToString
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Pending units equal the total units minus the units produced, both parsed as integers.
    ''' Unlike boxes, nothing is rounded up, and errors leave the old value.
    ''' </summary>
    Private Sub LPaleUdProd_TextChanged(sender As Object, e As EventArgs) Handles LPaleUdTotal.TextChanged, LPaleUdProd.TextChanged
        Try
            LPaleUdPte.Text = Format(LPaleUdTotal.Text.A_Integer(False) - LPaleUdProd.Text.A_Integer(False))
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' F3 closes the pallet, as the BFinalizarPale button does, but only while the packing panel is
    ''' visible. F11 closes the form only while BCerrar is visible. Errors are ignored.
    ''' </summary>
    Private Sub FEncajado_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        Try
            Select Case e.KeyCode
                Case Keys.F3
                    If PanelEncajado.Visible Then
                        GenerarPalet()
                    End If
                Case Keys.F11
                    If BCerrar.Visible Then
                        PulsarCerrar()
                    End If
            End Select
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' 0 or fewer pending boxes show red on yellow, 1 to 5 show orange, and more than 5 copy the
    ''' produced label's colours. Example: 3 pending gives orange. The resulting colour changes
    ''' cascade through the BackColorChanged and ForeColorChanged handlers.
    ''' </summary>
    Private Sub LCajasPtePale_TextChanged(sender As Object, e As EventArgs) Handles LPaleCajasPte.TextChanged
        Try
            Dim d As Integer = LPaleCajasPte.Text.A_Integer(False)
            If d <= 0 Then
                LPaleCajasPte.BackColor = Color.Red
                LPaleCajasPte.ForeColor = Color.Yellow
            ElseIf d <= 5 Then
                LPaleCajasPte.BackColor = Color.Orange
                LPaleCajasPte.ForeColor = LPaleCajasProd.ForeColor
            Else
                LPaleCajasPte.BackColor = LPaleCajasProd.BackColor
                LPaleCajasPte.ForeColor = LPaleCajasProd.ForeColor
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' This starts the article chain. The OT's CodArticulo is written to LCodArticulo, which fires
    ''' LCodArticuloPlataforma_TextChanged to load the article. The handler does nothing while _StrP
    ''' is Nothing.
    ''' </summary>
    Private Sub LOT_TextChanged(sender As Object, e As EventArgs) Handles LOT.TextChanged
        Try
            If _StrP Is Nothing Then Exit Sub

            Select Case LOT.Text
                Case ""
                    LCodArticulo.Text = ""
                Case Else
                    ' If the OT has no article, the operator is warned and the code is cleared,
                    ' which also clears the article display downstream.
                    Dim codArt = _StrP.OrdenesTrabajo.ValorCampo_s({LOT.Text}, "CodArticulo", False)
                    If codArt = "" Then
                        _StrP.Core.Utilidades.W_Ko("O.T. sin artículo !!!", 0, False)
                        LCodArticulo.Text = ""
                    Else
                        LCodArticulo.Text = codArt
                    End If
            End Select
        Catch ex As Exception
            SW.Util.MostrarError(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' With a robot line active, a False result from DesconectarPLC cancels the close and the form
    ''' stays open. Otherwise the timer stops, the grids are emptied and the end is logged.
    ''' </summary>
    Private Sub FEncajado_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Try
            If _lineaRobotPaletizado <> 0 Then
                If DesconectarPLC() Then
                Else
                    e.Cancel = True
                    Exit Sub
                End If
            End If

            Timer1.Stop()
            Timer1.Enabled = False

            If _gridDetalle IsNot Nothing Then _gridDetalle.VaciarLista()
            If _gridOOTT IsNot Nothing Then _gridOOTT.VaciarLista()
            If _StrGridEncolados IsNot Nothing Then _StrGridEncolados.VaciarLista()
            If _StrGridLotes IsNot Nothing Then _StrGridLotes.VaciarLista()

            RegistrarLog("ENCAJADO FINALIZADO", False, False)
        Catch ex As Exception
            SW.Util.MostrarError(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' This runs when either the article code or the platform label changes.
    ''' </summary>
    Private Sub LCodArticuloPlataforma_TextChanged(sender As Object, e As EventArgs) Handles LCodArticulo.TextChanged, LPlataforma.TextChanged
        Try
            If _StrP Is Nothing Then Exit Sub

            Dim newCodArticulo As String = LCodArticulo.Text
            Dim codCliente As String = ""
            Dim codCentro As String = ""
            ' Customer and centre come from _expedicion. If reading them throws, for example when
            ' _expedicion is Nothing, both stay empty and the article loads without them.
            Try
                codCliente = _expedicion.codCliente
                codCentro = _expedicion.codCentro
            Catch ex As Exception
            End Try
            ' The article must be rebuilt before CalcularPVPCentro runs, so the centre price is
            ' calculated for the new article.
            _articulo = _producto.Articulo(newCodArticulo, codCliente, codCentro)

            CalcularPVPCentro()

            ' An article that generates lots, together with a labeler IP, turns the button into a
            ' send to the labeler. Otherwise the button reads a lot, and the lot, pack date and kg
            ' fields are cleared.
            If _articulo.GenerarLotes AndAlso Not IpEtiquetadora = "" Then
                BBuscarLote.Text = "Nuevo envío etiquetadora"
            Else
                BBuscarLote.Text = "Leer lote"
                TLote.Text = ""
                TFechaEnvase.Text = ""
                LkgMP.Text = ""
                LkgPT.Text = ""

            End If
            If _articulo.codArticulo = "" Then
                LNombreArticulo.Text = ""
                LUdsCaja.Text = ""
                LCajasPale.Text = ""
                LLEncoladoStr.Visible = False
            Else
                LNombreArticulo.Text = _articulo.nombre
                LUdsCaja.Text = Format(_articulo.udCaja)
                LCajasPale.Text = Format(_articulo.cajasPale)
                ' LLEncoladoStr's visibility is copied to four related labels by
                ' LLEncoladoStr_VisibleChanged.
                LLEncoladoStr.Visible = _articulo.GenerarLotes
            End If
        Catch ex As Exception
            SW.Util.MostrarError(ex, "")
        End Try
    End Sub

    Private Sub LCodArticuloSiguiente_TextChanged(sender As Object, e As EventArgs) Handles LCodArticuloSiguiente.TextChanged
        Try
            If _StrP Is Nothing Then Exit Sub
            Select Case LCodArticuloSiguiente.Text
                Case ""
                    LNombreArticuloSiguiente.Text = ""
                Case Else
                    ' The next article's name is read directly, with the code passed through
                    ' ToSql.
                    Dim sql = $"SELECT NOMBRE FROM ARTICULOS WITH(NOLOCK) WHERE COD_ARTICULO={_StrP.Core.Db.ToSql(LCodArticuloSiguiente.Text)}"
                    LNombreArticuloSiguiente.Text = _StrP.Db.GetQueryValue_s(sql)
            End Select
        Catch ex As Exception
            SW.Util.MostrarError(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' This repeats the LOT chain for the next OT, filling LCodArticuloSiguiente and through it the
    ''' next article's name.
    ''' </summary>
    Private Sub LOTsiguiente_TextChanged(sender As Object, e As EventArgs) Handles LOTsiguiente.TextChanged
        Try
            If _StrP Is Nothing Then Exit Sub

            Select Case LOTsiguiente.Text
                Case ""
                    LCodArticuloSiguiente.Text = ""
                Case Else
                    Dim codArt = _StrP.OrdenesTrabajo.ValorCampo_s({LOTsiguiente.Text}, "CodArticulo", False)
                    If codArt = "" Then
                        _StrP.Core.Utilidades.W_Ko("O.T. sin artículo !!!", 0, False)
                        LCodArticuloSiguiente.Text = ""
                    Else
                        LCodArticuloSiguiente.Text = codArt
                    End If
            End Select
        Catch ex As Exception
            SW.Util.MostrarError(ex, "")
        End Try
    End Sub

    Private Sub TEnfardado_EditValueChanged(sender As Object, e As EventArgs) Handles TEnfardado.EditValueChanged
        Try
            ' The loop runs until the text is numeric and exactly three characters long, proposing
            ' "013" in the prompt. Example: "21" fails on length and "021" passes. Assigning Text
            ' inside the loop raises this handler again.
            Do While Not IsNumeric(TEnfardado.Text) OrElse Not TEnfardado.Text.Length = 3
                Dim receta = "013"
                If SW.Util.StrInputBox("Receta de enfardado (3 dígitos numéricos)", receta, True, False, "", False, False, True, False, False) Then
                    TEnfardado.Text = receta
                End If
            Loop
        Catch ex As Exception
            SW.Util.MostrarError(ex, "")
        End Try
    End Sub

    Private Sub LPaletRobot2_TextChanged(sender As Object, e As EventArgs) Handles LPaletRobot2.TextChanged
        Try
            If _StrP Is Nothing Then Exit Sub
            ' The robot pallet from the current read is compared with the one from the last robot
            ' communication. A mismatch is logged as an error together with the STR pallet.
            If LPaletRobot2.Text = LPaletRobot.Text Then
            Else
                Dim b = $"ERROR: Palet en STR:{LPaletStr.Text} Palet en Robot:{LPaletRobot.Text} Palet en última comunicación con robot:{LPaletRobot2.Text}"
                RegistrarLog(b, False, True)
                b = b.Replace(" Palet", vbCrLf & "Palet")
            End If
        Catch ex As Exception
            SW.Util.MostrarError(ex, "")
        End Try
    End Sub
    ''' <summary>
    ''' Copying the pending-boxes background to the captions and the pending-units label makes the
    ''' whole pending block share one colour.
    ''' </summary>
    Private Sub LPaleCajasPte_BackColorChanged(sender As Object, e As EventArgs) Handles LPaleCajasPte.BackColorChanged
        Try
            LLPaletActualPendientes.BackColor = LPaleCajasPte.BackColor
            LPaleUdPte.BackColor = LPaleCajasPte.BackColor
            LLPaletActualPteCajas.BackColor = LPaleCajasPte.BackColor
            LLPaletActualPteUds.BackColor = LPaleCajasPte.BackColor
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' The foreground colour is mirrored the same way as the background.
    ''' </summary>
    Private Sub LPaleCajasPte_ForeColorChanged(sender As Object, e As EventArgs) Handles LPaleCajasPte.ForeColorChanged
        Try
            LLPaletActualPendientes.ForeColor = LPaleCajasPte.ForeColor
            LPaleUdPte.ForeColor = LPaleCajasPte.ForeColor
            LLPaletActualPteCajas.ForeColor = LPaleCajasPte.ForeColor
            LLPaletActualPteUds.ForeColor = LPaleCajasPte.ForeColor
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Both handlers ignore sender and e, so calling them with Nothing reapplies the pending
    ''' colours when the form is activated.
    ''' </summary>
    Private Sub FEncajado_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        Try
            LPaleCajasPte_BackColorChanged(Nothing, Nothing)
            LPaleCajasPte_ForeColorChanged(Nothing, Nothing)
        Catch ex As Exception
            SW.Util.MostrarError(ex, "")
        End Try
    End Sub

    Private Sub LLEncoladoStr_VisibleChanged(sender As Object, e As EventArgs) Handles LLEncoladoStr.VisibleChanged
        LEncoladoStr.Visible = LLEncoladoStr.Visible
        LPvpEncolado.Visible = LLEncoladoStr.Visible
        LPLU.Visible = LLEncoladoStr.Visible
        LIdLote.Visible = LLEncoladoStr.Visible
    End Sub

    ''' <summary>
    ''' The robot state text, an Estados name, is mapped to a colour. Empty text counts as no PLC
    ''' connection and shows green, and any unknown state shows coral.
    ''' </summary>
    Private Sub LEstadoRobot_TextChanged(sender As Object, e As EventArgs) Handles LEstadoRobot.TextChanged
        Try
            Select Case LEstadoRobot.Text
                Case Estados.Error.ToString
                    LEstadoRobot.BackColor = Color.Red
                Case Estados.sinconexionPlc.ToString, ""
                    LEstadoRobot.BackColor = Color.Green
                Case Estados.Inicializado.ToString
                    LEstadoRobot.BackColor = Color.Green
                Case Estados.Preparado.ToString
                    LEstadoRobot.BackColor = Color.Orange
                Case Estados.PaleProd_CambioPaleVacio.ToString
                    LEstadoRobot.BackColor = Color.Blue
                Case Estados.PaleProd_ColocandoPaleVacio.ToString
                    LEstadoRobot.BackColor = Color.Blue
                Case Estados.Parado.ToString
                    LEstadoRobot.BackColor = Color.Red
                Case Else
                    LEstadoRobot.BackColor = Color.Coral
            End Select
        Catch ex As Exception
        End Try
    End Sub

    Private Sub LEncoladoStr_TextChanged(sender As Object, e As EventArgs) Handles LEncoladoStr.TextChanged
        Try
            ' LEncoladoStr holds a lot id, and a value of zero or non-numeric text clears the
            ' price.
            Dim idet = LEncoladoStr.Text.A_Integer(False)
            If idet <= 0 Then
                LPvpEncolado.Text = ""
                Exit Sub
            End If

            Dim pvp = _StrP.Core.Empresa.Produccion.Lotes.LotesEncolados.ValorCampo_s(idet, "PVP").A_Decimal(False)
            ' The PVP is formatted with 2 to 4 decimals: 1.5 gives "PVP: 1.50" and 1.2345 gives
            ' "PVP: 1.2345". Writing it fires LPvp_TextChanged.
            LPvpEncolado.Text = "PVP: " & Format(pvp, "0.00##")
        Catch ex As Exception
            SW.Util.MostrarError(ex, "")
        End Try
    End Sub

    Private Sub TFechaEnvase_EditValueChanged(sender As Object, e As EventArgs) Handles TFechaEnvase.EditValueChanged
        CalcularPVPCentro()
    End Sub

    ''' <summary>
    ''' The two prices are compared as text, so they match only when LPvpCentro is written in the
    ''' same format, including the prefix. When the encolado price is hidden, a match is assumed. A
    ''' mismatch paints both labels red.
    ''' </summary>
    Private Sub LPvp_TextChanged(sender As Object, e As EventArgs) Handles LPvpEncolado.TextChanged, LPvpCentro.TextChanged
        Try
            Dim igual As Boolean = False
            If LPvpEncolado.Visible Then
                If LPvpEncolado.Text = LPvpCentro.Text Then
                    igual = True
                Else
                    igual = False
                End If
            Else
                igual = True
            End If
            Dim clr = If(igual, LLEncoladoStr.BackColor, Color.Red)
            LPvpCentro.BackColor = clr
            LPvpEncolado.BackColor = clr
        Catch ex As Exception
            SW.Util.MostrarError(ex, "")
        End Try
    End Sub

    Private Sub GridView2_SelectionChanged(sender As Object, e As DevExpress.Data.SelectionChangedEventArgs) Handles GridView2.SelectionChanged
        Try
            ' Selecting a lot row reloads its encolados, and errors are ignored.
            RellenaEncolados()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub GridView9_SelectionChanged(sender As Object, e As DevExpress.Data.SelectionChangedEventArgs) Handles GridView9.SelectionChanged
        ' Selecting a row refreshes the detail grid.
        RellenaDetalle()
    End Sub

    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        Try
            ' DateDiff counts minute boundaries crossed, so 10:59:50 to 11:00:05 gives 1. The
            ' current OT is reloaded once this count reaches RefrescoEncajadoMin.
            Dim minutos As Long = DateDiff(DateInterval.Minute, _HoraRefresco, Now)
            LTiempo.Text = minutos.ToString & " min"

            Dim min = _StrP.Core.ParametroConfiguracion("RefrescoEncajadoMin", False).A_Long(False)
            If minutos >= min Then
                RellenarOT(_OT)
            End If
        Catch ex As Exception

        End Try
    End Sub


    Private Sub BCerrar_Click(sender As Object, e As EventArgs) Handles BCerrar.Click
        PulsarCerrar()
    End Sub

    Private Sub BMas_Click(sender As Object, e As EventArgs) Handles BMas.Click
        ' One box adds the article's units per box. BMenos reverses both counts.
        IncrementarCajasProducidas(+1, _articulo.udCaja)
    End Sub

    Private Sub BFinalizarPale_Click(sender As Object, e As EventArgs) Handles BFinalizarPale.Click
        GenerarPalet()
    End Sub

    Private Sub BMenos_Click(sender As Object, e As EventArgs) Handles BMenos.Click
        IncrementarCajasProducidas(-1, -_articulo.udCaja)
    End Sub

    Private Sub LLOT_Click(sender As Object, e As EventArgs) Handles LLOT.Click
    End Sub

    Private Sub BCambiarOT_Click(sender As Object, e As EventArgs) Handles BCambiarOT.Click
        Try
            CambiarOT()
        Catch ex As Exception
            SW.Util.MostrarError(ex, "")
        End Try
    End Sub

    Private Sub BCambiarOP_Click(sender As Object, e As EventArgs) Handles BCambiarOP.Click
        ' Changing the O.P. is not possible from this form.
        MsgBox("No disponible. Pulse cerrar y al volver a entrar seleccione la nueva O.P.")
    End Sub

    Private Sub BRepetirEtiqueta_Click(sender As Object, e As EventArgs) Handles BRepetirEtiqueta.Click
        Try
            Dim mess = "Esta opción solo debe usarse si la etiqueta no ha funcionado."
            mess += vbCrLf & "Si aparecen dos etiquetas iguales en la planta, podrán comenterse errores graves en expediciones"
            mess += vbCrLf & "¿Está seguro de que desea repetir la última etiqueta? Solo debe hacerlo si la anterior falló. Por ejemplo no había ribbon, o la etiquetadora estaba apagada, el papel mal puesto,...."
            ' Two confirmations are required: a Yes answer, then typing "SI", which is checked
            ' case-insensitively through ToUpper.
            If MsgBox(mess, MsgBoxStyle.YesNo) <> MsgBoxResult.Yes Then Exit Sub

            If InputBox("Escriba SI para indicar que ha entendido el mensaje: NO PUEDE HABER DOS ETIQUETAS IGUALES EN LA PLANTA.").ToUpper <> "SI" Then Exit Sub

            ' The last label id is resent with the article's conservation state, and a message is
            ' shown when sending succeeds.
            If _producto.EnviarEtiqueta(_producto.UltimoIdEtiquetado, _articulo.estadoConservacion, "") Then SW.Util.DarMensaje("Id")

        Catch ex As Exception
            SW.Util.MostrarError(ex, "")
        End Try
    End Sub


End Class

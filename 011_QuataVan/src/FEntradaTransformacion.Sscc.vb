' Runs a production-line entry screen where the operator picks a line button and then scans a
' code. The code's records are summed into labels, a destination lot is settled, and the entry
' into transformation is registered. Line selection stores _lineaActual and _codigoLineaActual and
' fills LLineaActual, which RellenarSSCC, ComprobarLoteDestino and EntradaTransf_STR later read
' back as the line. ComprobarLoteDestino writes LLoteDestino and, through ColocaLoteDestino,
' _idLoteDestino, and RellenarSSCC then chooses the entry call from _idLoteDestino. Label texts
' double as shared state, so the order in which they are written matters.
Imports StrExtensiones
Imports StrTrazaCore.__Core

Partial Public Class FEntradaTransformacion
    Inherits DevExpress.XtraEditors.XtraForm

#Region "Declaraciones"

#End Region
#Region "Funciones locales repintar formulario"
    ''' <summary>
    ''' Finds the check button named "BLineaProd_&lt;numero&gt;" inside the panel that PanelLinea
    ''' returns for the same number, e.g. numero 3 looks for "BLineaProd_3" inside
    ''' "PanelLineaProd_3". Nothing is the result when the panel or button is absent or an exception
    ''' was caught.
    ''' </summary>
    Private Function BotonLinea(numero As Integer) As DevExpress.XtraEditors.CheckButton
        Try
            Dim DBLinea As DevExpress.XtraEditors.PanelControl = PanelLinea(numero)
            If Not DBLinea Is Nothing Then
                For i = 0 To DBLinea.Controls.Count - 1
                    If DBLinea.Controls(i).Name = "BLineaProd_" & numero.ToString Then
                        Return DBLinea.Controls(i)
                    End If
                Next
            End If

            Return Nothing
        Catch ex As Exception
            SW.Util.MostrarError(ex)
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Searches PanelLineas' direct children by the name "PanelLineaProd_&lt;numero&gt;" and
    ''' returns the first match, or Nothing when none matches.
    ''' </summary>
    Private Function PanelLinea(numero As Integer) As DevExpress.XtraEditors.PanelControl
        Try
            For i = 0 To PanelLineas.Controls.Count - 1
                If PanelLineas.Controls(i).Name = "PanelLineaProd_" & numero.ToString Then
                    Return PanelLineas.Controls(i)
                End If
            Next
            Return Nothing
        Catch ex As Exception
            SW.Util.MostrarError(ex)
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Lays the line panels side by side across PanelLineas, with a 5-pixel gap before, between and
    ''' after them. Example: width 520 and 4 lines gives (520 - 5*5)/4 = 123.75, stored as 124 in
    ''' the Integer, and lefts of 5, 134, 263 and 392, so the last panel ends at 516. Nothing is
    ''' moved before activation, when the container is 100 wide or less, or when there are no lines,
    ''' but focus still goes to TId.
    ''' </summary>
    Private Function DimensionarControles() As Boolean
        Try
            Dim separador As Integer
            If _formActivado Then
                Dim anchoPL As Single = PanelLineas.Width

                If anchoPL > 100 AndAlso _numeroLineas > 0 Then
                    separador = 5
                    Dim AnchoPanel As Integer = (anchoPL - (separador * (_numeroLineas + 1))) / _numeroLineas
                    ' With many lines the 50-pixel floor wins, and the panels can then reach past
                    ' the container's right edge.
                    If AnchoPanel < 50 Then AnchoPanel = 50

                    For p = 1 To _numeroLineas
                        Dim DPL As DevExpress.XtraEditors.PanelControl = PanelLinea(p)
                        If Not DPL Is Nothing Then
                            With DPL
                                .Width = AnchoPanel
                                .Top = separador
                                ' Each panel fills the container height minus the top and bottom
                                ' gaps.
                                .Height = PanelLineas.Height - (separador * 2)
                                .Left = (separador * p) + (AnchoPanel * (p - 1))
                                .Visible = True
                            End With
                        End If
                    Next
                End If
            End If

            Me.TId.Focus()

            Return True
        Catch ex As Exception
            SW.Util.MostrarError(ex)
            Return False
        End Try
    End Function
#End Region

    ''' <summary>
    ''' Single closing path shared by the BCerrar button and the F11 key.
    ''' </summary>
    Private Function PulsarCerrar() As Boolean
        Try
            Me.Close()

            Return True
        Catch ex As Exception
            SW.Util.MostrarError(ex)
            Return False
        End Try
    End Function
    Private Sub BCerrar_Click(sender As Object, e As EventArgs) Handles BCerrar.Click
        PulsarCerrar()
    End Sub
    ''' <summary>
    ''' F3 moves focus to the input box of the current tab: TId on tab index 0 and TBuscarSSCC on
    ''' tab index 2, with no action on other tabs. F11 closes the form the same way as the close
    ''' button.
    ''' </summary>
    Private Sub FEntradaTransformacion_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        Try
            Select Case e.KeyCode
                Case Keys.F3
                    Select Case XtraTabC.SelectedTabPageIndex
                        Case 0
                            TId.Focus()
                        Case 2
                            Me.TBuscarSSCC.Focus()
                    End Select
                Case Keys.F11
                    PulsarCerrar()
            End Select
        Catch ex As Exception
            SW.Util.MostrarError(ex)
        End Try
    End Sub

    Private Sub FEntradaTransformacion_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        Try
            ' The flag must be set before DimensionarControles, which skips the layout while
            ' _formActivado is False.
            _formActivado = True
            DimensionarControles()
        Catch ex As Exception
        End Try
    End Sub
#Region "Acciones linea"
    ''' <summary>
    ''' Makes the line buttons act as a single choice. Checking a button resets the article labels,
    ''' hides LInfoOK, clears material data and records the button as the current line. Unchecking
    ''' the current line's button releases the line.
    ''' </summary>
    Private Sub BLineaProd_CheckedChanged(sender As Object, e As EventArgs) Handles BLineaProd_1.CheckedChanged
        Dim cb As DevExpress.XtraEditors.CheckButton
        Dim nombreControl As String
        Dim numLinea As String

        Try
            cb = CType(sender, DevExpress.XtraEditors.CheckButton)
            If cb.Checked Then
                LCodArticuloLinea.Text = "------"
                LNombreArticuloLinea.Text = "-------"
                LInfoOK.Visible = False
                ' Natural data is cleared only when _naturales is set.
                If _naturales Then VaciarDatosNat(True)

                nombreControl = cb.Name
                LLineaActual.Text = cb.Text
                ' _codigoLineaActual is set before the other buttons are unchecked below. If
                ' unchecking one raises this handler, its text differs from the new current code,
                ' so the Else branch does not release the line just chosen.
                _codigoLineaActual = cb.Text
                numLinea = nombreControl
                ' numLinea starts as the control name, e.g. "BLineaProd_2". After the
                ' SL.Datos.VCad call it becomes the line number only if IsNumeric accepts it;
                ' otherwise _lineaActual keeps its previous value and no button is unchecked.
                SL.Datos.VCad(numLinea, "_")

                If IsNumeric(numLinea) Then
                    _lineaActual = CInt(numLinea)

                    For l = 1 To _numeroLineas
                        If l <> _lineaActual Then
                            Dim boton As DevExpress.XtraEditors.CheckButton = BotonLinea(l)
                            If Not boton Is Nothing Then boton.Checked = False
                        End If
                    Next
                End If

                ' The identifier box is emptied so the next scan is taken against the newly chosen
                ' line.
                Me.TId.Text = ""
                VaciarDatosMP()
            Else
                ' Unchecking a button that is not the current line leaves the state untouched.
                If cb.Text = _codigoLineaActual Then
                    'Ha pulsado sobre la linea pulsada
                    DesasignarLineaActual()
                    VaciarDatosNat(True)
                End If
            End If

            Me.TId.Focus()
            Me.TId.SelectAll()
        Catch ex As Exception
            SW.Util.MostrarError(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Returns the screen to the no-line state, with 0 in _lineaActual and an empty
    ''' _codigoLineaActual, and clears the line, article, LOT and LOP labels. With no current line
    ''' it returns True at once.
    ''' </summary>
    Private Function DesasignarLineaActual() As Boolean
        Try
            If _lineaActual = 0 Then Return True

            BotonLinea(_lineaActual).Checked = False
            LLineaActual.Text = ""
            LCodArticuloLinea.Text = ""
            LNombreArticuloLinea.Text = ""
            _lineaActual = 0
            _codigoLineaActual = ""
            LOT.Text = ""
            LOP.Text = ""
            Return True
        Catch ex As Exception
            SW.Util.MostrarError(ex)
            Return False
        End Try
    End Function

#End Region
#Region "Introducir Id"


    Private Sub TId_KeyDown(sender As Object, e As KeyEventArgs) Handles TId.KeyDown
        Try
            Select Case e.KeyCode
                Case Keys.Enter
                    ' Enter submits TId's text to ProcesarId, and selecting the text afterwards
                    ' lets the next scan or typing replace it.
                    ProcesarId(Me.TId.Text)
                    Me.TId.SelectAll()
            End Select
        Catch ex As Exception
        End Try
    End Sub
#Region "Rellenar SSCC"
    ''' <summary>
    ''' Entry path used when the line article generates lots. The lot row that DimeLoteLinea returns
    ''' for the LOT label and current line is passed, with the code, to FrmSsccSeleccionarContenido.
    ''' Exceptions are not caught here and rise to the Try in RellenarSSCC. Returns True when at
    ''' least one identifier was filled.
    ''' </summary>
    Private Function EntradaTransf_STR(sscc As String) As Boolean
        Dim loteOrigen As String
        Dim linea As String
        Dim DR As DataRow = Nothing
        Dim loteDestino As String

        loteOrigen = LOT.Text
        linea = LLineaActual.Text

        loteDestino = _StrP.Core.Empresa.Produccion.Lotes.DimeLoteLinea(loteOrigen, linea, DR)

        Dim form As New StrTrazaCore.FrmSsccSeleccionarContenido(_StrP.Core, sscc, DR)

        ' A single content row is processed straight away without showing the dialog. The first
        ' column is taken as the identifier and generarLoteFuturo is passed as False.
        If Not form.DT Is Nothing AndAlso form.DT.Rows.Count = 1 Then
            'Tratar directamente
            Dim id = form.DT.Rows(0)(0).ToString

            form.Close()
            form.Dispose()
            form = Nothing
            Return RellenarId(id, False)
        Else

            ' Any dialog result other than OK cancels, and no identifier is processed.
            If Not form.ShowDialog() = DialogResult.OK Then
                SW.Util.DarMensaje("Cancelado")
                form.Dispose()
                Return False
            Else
                If form.DT Is Nothing Then
                    _StrP.Core.Utilidades.W_Ko("NO HAY SELECCION")
                    form.Dispose()
                    Return False
                Else
                    Dim numOK, numKO, numTratados As Integer
                    Dim generarLoteFuturo As Boolean
                    ' Only the first successful RellenarId receives the dialog's HayCambioLote
                    ' value; a failure keeps it for the next selected row. Example: with
                    ' HayCambioLote True and three selected rows where the first fails, the second
                    ' is filled with True and the third with False.
                    generarLoteFuturo = form.HayCambioLote
                    numOK = 0 : numKO = 0 : numTratados = 0
                    For Each drSel As DataRow In form.DT.Rows
                        ' numTratados counts every row in form.DT, selected or not, while numOK
                        ' counts only selected rows that were filled.
                        numTratados += 1
                        If _StrP.Core.Db.GetValue_bool(drSel("SEL")) Then
                            Dim id As String
                            id = drSel("ID").ToString
                            If RellenarId(id, generarLoteFuturo) Then
                                generarLoteFuturo = False
                                SW.Util.DarMensaje("ok: " & id)
                                numOK += 1
                            Else
                                _StrP.Core.Utilidades.W_Ko("Error: " & id)
                                numKO += 1
                            End If
                        End If
                    Next

                    ' SacarEtiquetaAgrupacion runs only for a partial result. Example: 5 rows with
                    ' 3 selected and all filled gives 5 against 3, so it runs; 5 selected and all
                    ' filled gives 5 against 5, so it does not; none filled also skips it.
                    If numTratados <> numOK Then
                        If numOK <> 0 Then
                            _StrP.Core.Empresa.ProduccionAgrupaciones.SacarEtiquetaAgrupacion(sscc, "", False)
                        End If
                    End If

                    If numOK = 0 Then _StrP.Core.Utilidades.W_Ko("NO SE PROCESO NINGUN REGISTRO")

                    form.Dispose()
                    Return numOK > 0
                End If
            End If
        End If


    End Function
    ''' <summary>
    ''' Looks up the records for a scanned code and checks that none is blocked. It totals them into
    ''' the display labels, settles the destination lot, registers the entry and reports the result
    ''' in LInfoOK. Returns False when nothing is found, a record or lot is blocked, the operator
    ''' cancels after a failed lot check, or registration fails.
    ''' </summary>
    Private Function RellenarSSCC(sscc As String) As Boolean
        Try
            Dim loteOrigen As String
            Dim linea As String
            Dim CAL As String

            loteOrigen = LOT.Text
            linea = LLineaActual.Text
            CAL = LCodArticuloLinea.Text

            ' When the line article generates lots, the whole entry is delegated and none of the
            ' lookup below runs.
            If GenerarLotesStr Then
                Return EntradaTransf_STR(sscc)
            End If

            Dim C = "SELECT COD_ARTICULO,LOTE2ORIGEN,FECHA_CAD,PESO_BRUTO,TARA,PAIS_ORIGEN,PAIS_CRIANZA"
            C &= ",PAIS_SACRIFICIO,FECHA_MATANZA,NRS_MATADERO"
            C &= ",PAIS_DESPIECE,FECHA_PROD,NRS_DESPIECE"
            C &= ",ID,FechaBloqueo,UsuBloqueo"
            C &= " FROM ELEM_RECEPCION"
            ' A 13-character code is matched against ELEM_RECEPCION.ID and any other length
            ' against COD_PALET, so one pallet code can bring several rows.
            If sscc.Length = 13 Then
                C &= " WHERE ID=" & Extensiones.SQL_EntreComillas(sscc, "'")
            Else
                C &= " WHERE COD_PALET=" & Extensiones.SQL_EntreComillas(sscc, "'")
            End If
            C &= " ORDER BY FechaBloqueo DESC,Id"

            Dim DT As DataTable

            DT = _StrP.Db.GetDataTable(C)
            If DT Is Nothing OrElse DT.Rows.Count = 0 Then
                LInfoOK.Visible = True
                LInfoOK.ForeColor = Color.White
                LInfoOK.BackColor = Color.Red
                LInfoOK.Text = "** NO ENCONTRADO:" + sscc + " **"
                Return False
            End If


            Dim CodArticulo As String = ""
            Dim NumFechaProd As String = ""
            Dim NumFechaCad As String = ""
            Dim NumLote2Origen As String = ""
            Dim NumFechaMat As String = ""

            Dim Bruto As Double = 0
            Dim Tara As Double = 0
            Dim PaisOri As String = ""
            Dim PaisCrianza As String = ""
            Dim PaisMat As String = ""
            Dim PaisDespi As String = ""
            Dim NrsDesp As String = ""
            Dim NrsMat As String = ""
            Dim Cont As Integer = 0

            ' The first row seeds every summary value, and a later row whose value differs turns
            ' that summary into "(Varios)". Example: articles A, A, B end as "(Varios)". Dates are
            ' compared as short-date strings, so two times on the same day count as equal.
            For Each Dr As DataRow In DT.Rows
                ' A row with a FechaBloqueo date stops the whole entry and reports that row's ID,
                ' user and lock date, even when other rows are unlocked. No totals are shown in
                ' that case.
                If IsDate(Dr("FechaBloqueo")) Then
                    _StrP.Core.Utilidades.W_Ko("ID bloqueado " & Dr("ID").ToString & vbNewLine & "Por " & Dr("UsuBloqueo").ToString & vbNewLine & "Fecha bloqueo: " & Format(CDate(Dr("FechaBloqueo")), "G"))
                    Return False
                End If
                Dim codArt = Dr("COD_ARTICULO").ToString
                Dim NumLoteO = Dr("Lote2Origen").ToString

                Dim NumFP As String
                If IsDate(Dr("FECHA_PROD")) Then
                    NumFP = Format(CType(Dr("FECHA_PROD"), Date), "d")
                Else
                    NumFP = ""
                End If
                Dim NumFC As String
                If IsDate(Dr("FECHA_CAD")) Then
                    NumFC = Format(CType(Dr("FECHA_CAD"), Date), "d")
                Else
                    NumFC = ""
                End If
                Dim NumFM As String
                If IsDate(Dr("FECHA_MATANZA")) Then
                    NumFM = Format(CType(Dr("FECHA_MATANZA"), Date), "d")
                Else
                    NumFM = ""
                End If
                Dim GenerarForm As Boolean = False

                If Cont = 0 Then
                    CodArticulo = codArt
                    NumLote2Origen = NumLoteO
                    NumFechaCad = NumFC
                    PaisOri = Dr("PAIS_ORIGEN").ToString
                    PaisCrianza = Dr("PAIS_CRIANZA").ToString
                    PaisMat = Dr("PAIS_SACRIFICIO").ToString
                    NrsMat = Dr("NRS_MATADERO").ToString
                    NumFechaMat = NumFM
                    PaisDespi = Dr("PAIS_DESPIECE").ToString
                    NrsDesp = Dr("NRS_DESPIECE").ToString
                    NumFechaProd = NumFP
                    GenerarForm = True
                Else
                    If CodArticulo <> Dr("COD_ARTICULO").ToString Then
                        CodArticulo = "(Varios)"
                        GenerarForm = True
                    End If
                    If NumLote2Origen <> Dr("Lote2Origen").ToString Then
                        NumLote2Origen = "(Varios)"
                        GenerarForm = True
                    End If
                    If NumFechaCad <> NumFC Then NumFechaCad = "(Varios)"
                    If PaisOri <> Dr("PAIS_ORIGEN").ToString Then PaisOri = "(Varios)"
                    If PaisCrianza <> Dr("PAIS_CRIANZA").ToString Then PaisCrianza = "(Varios)"
                    If PaisMat <> Dr("PAIS_SACRIFICIO").ToString Then PaisMat = "(Varios)"
                    If NrsMat <> Dr("NRS_MATADERO").ToString Then NrsMat = "(Varios)"
                    If NumFechaMat <> NumFM Then NumFechaMat = "(Varios)"
                    If PaisDespi <> Dr("PAIS_DESPIECE").ToString Then PaisDespi = "(Varios)"
                    If NrsDesp <> Dr("NRS_DESPIECE").ToString Then NrsDesp = "(Varios)"
                    If NumFechaProd <> NumFP Then NumFechaProd = "(Varios)"
                End If
                ' The lot-lock check runs for the first row and for each row whose article or
                ' Lote2Origen differs from the running summary. Once a summary is "(Varios)",
                ' every further row differs from it and is checked with its own lot and article.
                If GenerarForm Then
                    If _StrP.Core.Empresa.ProduccionElementos.EstaLoteBloqueado("", NumLoteO, codArt, True, _StrP.Core.CompanyIsECM) Then Return False
                End If

                ' Weights are summed over all rows. Example: bruto 25.4 and 10.6 with tara 1.0 and
                ' 0.8 show 36.00 and 1.80, and a neto of "34.20 kg".
                Bruto += Extensiones.A_Double_O(Dr("PESO_BRUTO"))
                Tara += Extensiones.A_Double_O(Dr("TARA"))
                Cont += 1
            Next

            ' LId must hold the code before ComprobarLoteDestino runs, because that method reads
            ' it as idMP.
            LId.Text = sscc
            LCodArticulo.Text = CodArticulo
            ' The caducity label is written only with a real date, so "(Varios)" or an empty date
            ' leaves its previous text.
            If IsDate(NumFechaCad) Then
                LFechaCaducidad.Text = NumFechaCad
            End If
            LBruto.Text = Format(Bruto, "0.00")
            LTara.Text = Format(Tara, "0.00")
            Dim neto As Double = (Bruto - Tara)
            LNeto.Text = Format(neto, "0.00") & " kg"
            LLoteOrigen.Text = NumLote2Origen
            LPaisOri.Text = PaisOri
            LPaisCri.Text = PaisCrianza
            LPaisMat.Text = PaisMat
            LNrsMat.Text = NrsMat
            LFechaMat.Text = NumFechaMat
            LPaisDes.Text = PaisDespi
            LNrsDes.Text = NrsDesp
            LFechaDes.Text = NumFechaProd

            If Not ComprobarLoteDestino(False) Then
                ' GenerarLotesStr is evaluated first, so the Yes/No question is asked only when it
                ' is False. Answering No continues with whatever LLoteDestino holds.
                If GenerarLotesStr OrElse MsgBox("Hubo errores comprobando el lote. ¿Cancelo la entrada?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                    SW.Util.DarMensaje("Cancelado")
                    LInfoOK.Visible = True
                    LInfoOK.ForeColor = Color.White
                    LInfoOK.BackColor = Color.Red
                    LInfoOK.Text = "** ERROR REGISTRANDO ENTR.TRANSF.**"
                    Return False
                End If
            End If
            ' The numeric lot falls back to 1 when LLoteDestino is not numeric, while "902" gives
            ' 902.
            Dim lote As String = LLoteDestino.Text
            Dim VLote As Long
            If IsNumeric(lote) Then
                VLote = Extensiones.A_Long(lote)
            Else
                VLote = 1
            End If
            Dim Serie = LSerieDestino.Text
            ' "..." in LSerieDestino is treated as no series.
            If Serie = "..." Then Serie = ""

            Dim CodPers As String = LCodPersonal.Text

            Dim Ok As Boolean
            ' _idLoteDestino is only set by ColocaLoteDestino. Lines whose article does not
            ' generate lots set it to 0, and any value above 0 selects the newer entry
            ' call.
            If _idLoteDestino > 0 Then
                Ok = _StrP.Core.Empresa.ProduccionElementos.EntradaEnTransformacion(sscc, _idLoteDestino, linea, , Serie)
            Else
                Ok = _StrP.Core.Empresa.ProduccionElementos.EntradaEnTransformacion_obsoleto_(sscc, Now, VLote, lote, lote, CodPers, Serie, LOP.Text, LOT.Text, LOT.Text, linea, 0, , True, , 0, 0, , CAL)
            End If

            If Ok Then
                LInfoOK.Visible = True
                LInfoOK.ForeColor = Color.White
                LInfoOK.BackColor = Color.Green
                LInfoOK.Text = "OK - Línea " & _codigoLineaActual
                Return True
            Else
                LInfoOK.Visible = True
                LInfoOK.ForeColor = Color.White
                LInfoOK.BackColor = Color.Red
                LInfoOK.Text = "** ERROR REGISTRANDO ENTR.TRANSF.**"
                Return False
            End If
        Catch ex As Exception
            SW.Util.MostrarError(ex)
            Return False
        End Try
    End Function
#End Region
#Region "Lote Destino"
    ''' <summary>
    ''' Stores the destination lot id and echoes it as "IdLote:&lt;n&gt;" in LIdLoteDestino; it
    ''' always returns True.
    ''' </summary>
    Private Function ColocaLoteDestino(idLote As Integer) As Boolean
        _idLoteDestino = idLote
        LIdLoteDestino.Text = "IdLote:" & _idLoteDestino.ToString
        Return True
    End Function
    ''' <summary>
    ''' True only when LCodArticuloLinea is non-empty and that article's CYE_GenerarLotes field is
    ''' true. An empty article skips the lookup.
    ''' </summary>
    Private ReadOnly Property GenerarLotesStr As Boolean
        Get
            Dim CAL As String = LCodArticuloLinea.Text

            If CAL <> "" Then
                If _StrP.Core.Empresa.Articulos.ValorCampo_bool(CAL, "CYE_GenerarLotes") Then Return True
            End If

            Return False

        End Get
    End Property
    ''' <summary>
    ''' Decides the destination lot for the current line and the identifier in LId, writing
    ''' LLoteDestino and the lot id. With forzarCambioLote True a new lot is requested. Otherwise
    ''' HayCambioLote decides, unless a TipoAux was found, in which case the line's current lot is
    ''' kept. Returns False when traceability data, the element row, restrictions or lot generation
    ''' fail.
    ''' </summary>
    Private Function ComprobarLoteDestino(forzarCambioLote As Boolean) As Boolean


        Try
            Dim codArticuloLinea As String = LCodArticuloLinea.Text
            Dim linea As String = LLineaActual.Text

            If _StrP.Core.Empresa.Articulos.ValorCampo_bool(codArticuloLinea, "CYE_GenerarLotes") Then
                Dim idMP As String = LId.Text

                Dim DD As New DatosTrazabilidad

                ' DD is filled from idMP's origin and then completed with the line article as
                ' final article, its Halal flag and the identifier before the lot criteria see it.
                If Not _StrP.Core.Empresa.ProduccionElementos.DimeDatosTrazabilidad_Origen(idMP, DD, True) Then
                    Return False
                End If
                DD.CodArtFinal = codArticuloLinea

                DD.Halal = _StrP.Core.Empresa.Articulos.ValorCampo_bool(codArticuloLinea, "Halal")
                DD.IdMP = idMP


                Dim lote As String = ""
                Dim Lote2OrigenMP As String = LOT.Text
                Dim DRLote As DataRow = Nothing

                Dim cambiaLote As Boolean = forzarCambioLote 'Se comprueba si hay que cambiar para poder imprimir etiqueta sin hacer registro en caso de que de igual
                ' TipoAux is looked up only when the ET_ActivarArtMPAux parameter is "1" and
                ' DD.CodArtMP is not blank.
                Dim tipoART As String = _StrP.Core.ParametroConfiguracion("ET_ActivarArtMPAux", False)
                Dim tipoAux As String = ""
                If tipoART = "1" Then
                    Dim codArtAux As String = DD.CodArtMP
                    If Not String.IsNullOrWhiteSpace(codArtAux) Then
                        'Buscar tipoaux
                        tipoAux = _StrP.Core.Empresa.Articulos.ValorCampo_C("COD_ARTICULO=" & codArtAux.SQL_EntreComillas("'"), "TipoAux").ToString
                    End If
                End If

                ' The lote and DRLote passed here are read afterwards as the line's current lot.
                ' DimeLoteLinea supplies them without any change decision, and cambiaLote then
                ' keeps the forced value.
                If Not cambiaLote AndAlso String.IsNullOrWhiteSpace(tipoAux) Then
                    cambiaLote = _StrP.Core.Empresa.Produccion.Lotes.CriteriosCambioLote.HayCambioLote(Lote2OrigenMP, linea, DD, lote, DRLote)
                Else
                    lote = _StrP.Core.Empresa.Produccion.Lotes.DimeLoteLinea(Lote2OrigenMP, linea, DRLote)
                End If

                If cambiaLote Then
                    If idMP <> "" Then
                        Dim DRelab As DataRow
                        DRelab = _StrP.Core.Empresa.ProduccionElementos.DataRow(idMP)

                        If DRelab Is Nothing Then Return False

                        Dim codArtMP As String = DRelab("COD_ARTICULO").ToString
                        ' ristras is a newline-separated list of key=value pairs for
                        ' CodArticuloMP, PLU and OT. It is checked under the restriction type
                        ' TipoTransformacion & "_ET", and an empty TipoTransformacion skips the
                        ' check.
                        Dim ristras As String = "CodArticuloMP=" & codArtMP.SQL_EntreComillas("'")
                        ristras &= vbNewLine & "PLU=" & DD.CodArtFinal.SQL_EntreComillas("'")
                        ristras &= vbNewLine & "OT=" & Lote2OrigenMP.SQL_EntreComillas("'")

                        If _StrP.Core.Empresa.TipoTransformacion <> "" Then
                            If Not _StrP.Core.Empresa.Produccion.Restricciones.ComprobarRestricciones(_StrP.Core.Empresa.TipoTransformacion & "_ET", idMP, ristras) Then
                                _StrP.Core.Utilidades.W_Ko("No se cumplen las RESTRICCIONES:" & vbNewLine & "Tipo restricción:" & _StrP.Core.Empresa.TipoTransformacion & "_ET" & vbNewLine & "ID:" & idMP & vbNewLine & ristras)
                                Return False
                            End If
                        End If
                    End If

                    Dim proceso = _StrP.Core.Proceso
                    Dim lote2Altas As String = ""
                    Dim idLote As Integer = 0
                    ' GenerarNuevoLote returns the new lot text in lote2Altas and its id in
                    ' idLote, and both are shown and stored only on success.
                    If _StrP.Core.Empresa.Produccion.Lotes.GenerarNuevoLote(proceso, "", linea, DD, LOP.Text, LOT.Text, "", lote2Altas, idLote) Then
                        LLoteDestino.Text = lote2Altas
                        ColocaLoteDestino(idLote)
                        Return True
                    Else
                        Return False
                    End If
                Else
                    LLoteDestino.Text = lote
                    ' When no lot row came back, LLoteDestino is updated but _idLoteDestino keeps
                    ' whatever value it had before.
                    If Not DRLote Is Nothing Then ColocaLoteDestino(_StrP.Core.Db.GetValue_int(DRLote("IdLote")))
                    Return True
                End If
            Else
                ' Articles without CYE_GenerarLotes always get this fixed destination lot, and
                ' _idLoteDestino is set to 0.
                LLoteDestino.Text = "902"
                ColocaLoteDestino(0)
                Return True
            End If

        Catch ex As Exception
            SW.Util.MostrarError(ex)
            Return False
        End Try
    End Function

#End Region
#End Region
End Class

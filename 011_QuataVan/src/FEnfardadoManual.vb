' A form for entering one pallet by hand: the operator picks a line, recipe and label with toggle
' buttons and fills the order fields, then confirms with BEnviar or F3. The toggle handlers store
' their choices in _linea, _receta and _eti, and each one rebuilds the code in TDatosEnvio through
' ColocarTexto. Enfardar checks the order fields and replaces the "XXXXX" marker in that code with
' a per-line counter. It then records an element with Nuevo_PT and hands the code to _plc; if _plc
' refuses it, the element is deleted. On success the line button is cleared and the form closes.
Imports StrDX
Imports StrTrazaCore
Imports StrExtensiones
Imports SL
Imports DevExpress.XtraEditors

Public Class FEnfardadoManual
    ''' <summary>
    ''' Controller object whose NuevoPaletEnEntrada must accept the finished code before the
    ''' recorded element is kept.
    ''' </summary>
    Private WithEvents _plc As AppPLCsToSTR.__Enfardado
    ''' <summary>
    ''' Owns the order-selection controls and the __QuataVan instance; every _StrP access goes
    ''' through it.
    ''' </summary>
    Private _Aux_SeleccionPaletDePedido As __Aux_SeleccionPaletDePedido
    ''' <summary>
    ''' Stays 0 until a line button is checked, and ColocarTexto empties the code while it is 0. It
    ''' also picks the counter and the line button that Enfardar clears.
    ''' </summary>
    Private _linea As Integer
    ''' <summary>
    ''' Recipe and label choices both start at 1, so a code can be built after only a line has been
    ''' picked.
    ''' </summary>
    Private _receta As Integer = 1
    Private _eti As Integer = 1
    Private _formEnfardado As FEnfardado

    Public Sub New(plc_ As AppPLCsToSTR.__Enfardado, strP_ As __QuataVan, formEnfardado_ As FEnfardado)
        ' Llamada necesaria para el diseñador.
        InitializeComponent()
        ' The parent form is kept only to log each accepted pallet through its RegistrarLog.
        _formEnfardado = formEnfardado_
        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().
        _plc = plc_

        ' The helper receives all selection controls and holds the __QuataVan that _StrP
        ' reads.
        _Aux_SeleccionPaletDePedido = New __Aux_SeleccionPaletDePedido(strP_, TFechaEntrega, BFechaEntrega, CoNPalets, BMasPalets, BMenosPalets, CoNCajas, BMasCajas, BMenosCajas, CoNUnidades, BMasUnidades, BMenosUnidades, CoCliente, BCliente, CoCentro, BCentro, CoPedido, BPedido, CoArticulo, BArticulo, B0palets, B1palets, B2palets, B48, B72, B0, CoLineaProduccion, BLineaProduccion)
    End Sub


#Region "PrivateSub"
    Private Sub FEnfardadoManual_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Closing goes through Cerrar, which shows any error from Close and returns False instead of
    ''' throwing.
    ''' </summary>
    Private Sub BCerrar_Click(sender As Object, e As EventArgs) Handles BCerrar.Click
        Me.Cerrar()
    End Sub

    Private Function Cerrar() As Boolean
        Try
            Me.Close()
            Cerrar = True
        Catch ex As Exception
            SW.Util.MostrarError(ex, "")
            Cerrar = False
        End Try
    End Function

    ''' <summary>
    ''' F11 closes the form and F3 runs Enfardar whatever modifiers are held. Unlike BEnviar, F3
    ''' does not first check that TFechaEntrega holds a date. Any exception here is discarded.
    ''' </summary>
    Private Sub FEnfardadoManual_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        Try
            Select Case e.KeyCode
                Case Keys.F11
                    Me.Cerrar()
                Case Else

                    Select Case e.Modifiers
                        Case Else
                            Select Case e.KeyCode
                                Case Keys.F3
                                    Me.Enfardar()
                                Case Else

                            End Select
                    End Select

            End Select
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Shortcut to the helper's __QuataVan; it gives access to Core utilities, configuration,
    ''' counters and production elements.
    ''' </summary>
    Private ReadOnly Property _StrP As __QuataVan
        Get
            Return Me._Aux_SeleccionPaletDePedido.StrP
        End Get
    End Property

    Private Function Enfardar() As Boolean
        Dim fechaLote As Date
        Try
            ' A code that still holds "XXXXX" is used as it is. Otherwise it is rebuilt, and it
            ' only gets the marker back if a line is selected (_linea not 0). A code whose counter
            ' was already filled in by an earlier attempt is rebuilt here.
            If InStr(Me.TDatosEnvio.Text, "XXXXX") > 0 Then

            Else
                Me.ColocarTexto()
                If InStr(Me.TDatosEnvio.Text, "XXXXX") > 0 Then

                Else
                    MsgBox("DATOS INCORRECTOS... INDIQUE DE NUEVO LA LINEA")
                    Return False
                End If
            End If
            If Me.TDatosEnvio.Text <> "" Then

                Dim fechaEnvasado As Date = Now

                Dim fechaCodigo As String = ""
                ' The production date comes from the operator. If it falls on today's date under
                ' the short "d" format, Now is used so the current time is kept. Another day keeps
                ' whatever CDate parsed, and a string CDate cannot parse raises an error that the
                ' outer Catch shows.
                If SW.Util.StrInputBox("Fecha de producción", fechaCodigo, False, True, "", False, False, False, False, False) Then
                    fechaEnvasado = CDate(fechaCodigo)
                    If Format(fechaEnvasado, "d") = Format(Now, "d") Then
                        fechaEnvasado = Now
                    End If
                Else
                    Me._StrP.Core.Utilidades.W_Ko("PROCESO CANCELADO", 0, False)
                    Return False
                End If

                ' Line, platform, order and article must not be empty after VCad. The client name
                ' is not checked and may go through empty.
                Dim linea As String = Me.CoLineaProduccion.Text
                linea = Datos.VCad(linea, "")
                If linea = "" Then
                    Me._StrP.Core.Utilidades.W_Ko("Linea incorrecta", 0, False)
                    Return False
                End If
                Dim nomCliente As String = Me.CoCliente.Text
                nomCliente = Datos.VCad(nomCliente, "")
                Dim nomPlataforma As String = Me.CoCentro.Text
                nomPlataforma = Datos.VCad(nomPlataforma, "")
                If nomPlataforma = "" Then
                    _Aux_SeleccionPaletDePedido.StrP.Core.Utilidades.W_Ko("Indique la plataforma", 0, False)
                    Return False
                End If
                Dim pedido As String = Me.CoPedido.Text
                pedido = Datos.VCad(pedido, "")
                If pedido = "" Then
                    _Aux_SeleccionPaletDePedido.StrP.Core.Utilidades.W_Ko("Indique el pedido", 0, False)
                    Return False
                End If
                Dim Articulo As String = Me.CoArticulo.Text
                Articulo = Datos.VCad(Articulo, "")
                If Articulo = "" Then
                    _Aux_SeleccionPaletDePedido.StrP.Core.Utilidades.W_Ko("Indique el artículo", 0, False)
                    Return False
                End If
                ' The pallet count is not checked and may be 0. Boxes per pallet and units per box
                ' must each be non-zero, and a text that A_Integer turns into 0 is refused the
                ' same way.
                Dim nPalets As Integer = CoNPalets.Text.A_Integer(False)
                Dim nCajasPorPale As Integer = CoNCajas.Text.A_Integer(False)
                If nCajasPorPale = 0 Then
                    _Aux_SeleccionPaletDePedido.StrP.Core.Utilidades.W_Ko("Indique el nº de cajas", 0, False)
                    Return False
                End If
                Dim nUnidadesPorCaja As Integer = CoNUnidades.Text.A_Integer(False)
                If nUnidadesPorCaja = 0 Then
                    _Aux_SeleccionPaletDePedido.StrP.Core.Utilidades.W_Ko("Indique el nº de unidades", 0, False)
                    Return False
                End If
                ' The storage location comes from the UbicacionEnfardado setting, falling back to
                ' UbicacionPT when that setting is empty.
                Dim UbicacionEnfardado As String = _StrP.Core.ParametroConfiguracion("UbicacionEnfardado", False)
                If UbicacionEnfardado = "" Then UbicacionEnfardado = _StrP.Core.ParametroConfiguracion("UbicacionPT", False)
                Dim codPalet As String
                If InStr(Me.TDatosEnvio.Text, "XXXXX") > 0 Then
                    Dim numero As Integer
                    numero = _StrP.Core.Empresa.Contadores.DimeNumero("CE", Format(Me._linea, "00"), "", "", "", False, False, -1)
                    If numero = 0 Then
                        numero = InputBox("Contador:").A_Integer(False)
                    End If
                    If numero = 0 Then
                        Me._StrP.Core.Utilidades.W_Ko("CONTADOR INCORRECTO", 0, False)
                        Return False
                    End If
                    Me.TDatosEnvio.Text = Me.TDatosEnvio.Text.Replace("XXXXX", Format(numero, "00000"))
                End If
                codPalet = Me.TDatosEnvio.Text
                ' Names and values pair up by position: the pallet code fills both COD_PALET and
                ' PartidaT, and CONT_ET receives the units per box.
                Dim atributos() As String = {"COD_PEDIDO_VENTA", "COD_CLIENTE", "COD_PALET", "CONT_ET", "PartidaT", "LineaProduccion"}
                Dim valores() As Object = {pedido, nomCliente, codPalet, nUnidadesPorCaja, codPalet, linea}
                Dim producto As New StrTrazaCore.__Core.__Empresa.__Producto(_StrP.Core, Me.LInfoComEti)
                Dim tara As Decimal = producto.CalculaTara(producto.Articulo(Articulo, nomCliente, nomPlataforma), nPalets, nCajasPorPale, nUnidadesPorCaja)
                Dim lote As String = ""
                ' A False answer from PreguntarLote stops the process before anything is recorded.
                ' lote and fechaLote are what Nuevo_PT receives below.
                If producto.PreguntarLote(Articulo, lote, fechaLote, Date.MinValue, True) Then

                Else
                    _StrP.Core.Utilidades.W_Ko("LOTE/FECHA ENVASADO INCORRECTO", 0, False)
                    Return False
                End If
                ' Each of these reads does its own Articulo lookup with the same article, client
                ' and platform.
                Dim tipoPaletProducto As String = producto.Articulo(Articulo, nomCliente, nomPlataforma).tipoPalet
                Dim tipoCajaProducto As String = producto.Articulo(Articulo, nomCliente, nomPlataforma).tipoCaja
                Dim taraPaleProducto As Decimal = producto.Articulo(Articulo, nomCliente, nomPlataforma).taraPale
                Dim taraCajaProducto As Decimal = producto.Articulo(Articulo, nomCliente, nomPlataforma).taraCaja
                Dim taraUdProducto As Decimal = producto.Articulo(Articulo, nomCliente, nomPlataforma).taraUd
                Dim UdCajaProducto As Integer = producto.Articulo(Articulo, nomCliente, nomPlataforma).udCaja

                Dim tipoRegister As __Core.__Empresa.__Produccion.__TiposRegistros.tiposRegistro = __Core.__Empresa.__Produccion.__TiposRegistros.tiposRegistro.Logistica_Producto
                ' The logistics object is built as a Logistica_Producto record for the chosen
                ' article with the entered boxes per pallet and units per box.
                Dim logistica As New StrTrazaCore.__Logistica(_StrP.Core, tipoRegister, Articulo, 0, 1, nCajasPorPale, True, nUnidadesPorCaja, "")
                If logistica Is Nothing Then Return False

                ' The lot string is passed twice, and the element is placed at the location chosen
                ' above.
                Dim codigoPalet As String = _StrP.Core.Empresa.ProduccionElementos.Nuevo_PT(logistica, fechaEnvasado, fechaLote, 0, lote, lote, UbicacionEnfardado, "", atributos, valores, "")
                ' Nuevo_PT has already recorded the pallet at this point. If the controller
                ' rejects it, that record is deleted and "ERROR" is shown.
                If _plc.NuevoPaletEnEntrada(Me.TDatosEnvio.Text) Then
                    ' After acceptance the code is logged on the parent form and reported as OK.
                    ' The line button is then unchecked, so the next pallet needs a new line
                    ' choice.
                    Me._formEnfardado.RegistrarLog("NuevoPalet:" & Me.TDatosEnvio.Text, True, False)
                    _StrP.Core.Utilidades.W_Ok("OK - " & Me.TDatosEnvio.Text, 0)
                    Try
                        ' If no button matches _linea, Find yields nothing and the indexing error
                        ' is discarded, so the form still clears and closes.
                        Me.checkLinea(Me._linea).Checked = False
                    Catch ex As Exception

                    End Try
                    Me.TDatosEnvio.Text = ""
                    Me.Close()
                    Return True
                Else
                    _StrP.Core.Empresa.ProduccionElementos.BorrarElemento(codigoPalet, False, "")
                    SW.Util.DarMensaje("ERROR")
                    Return False
                End If
            Else
                Me._StrP.Core.Utilidades.W_Ko("INDIQUE: linea + receta + paradas", 0, False)
                Return False
            End If
        Catch ex As Exception
            SW.Util.MostrarError(ex, "")
            Return False
        End Try

    End Function

    Private Sub BEnviar_Click(sender As Object, e As EventArgs) Handles BEnviar.Click
        Try
            ' The button path needs TFechaEntrega to parse as a date before anything is validated
            ' or recorded.
            If IsDate(Me.TFechaEntrega.Text) Then
                Me.Enfardar()
            Else
                Me._StrP.Core.Utilidades.W_Ko("Fecha incorrecta", 0, False)
            End If
        Catch ex As Exception
            SW.Util.MostrarError(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' The code is built as "8", the two-digit line, "XXXXX", the two-digit recipe and the
    ''' one-digit label, so it has 11 characters. With _linea 0 the text is emptied and False is
    ''' returned, which makes Enfardar ask for the line again.
    ''' </summary>
    Private Function ColocarTexto() As Boolean

        Dim s As String
        Try
            If _linea = 0 Then
                Me.TDatosEnvio.Text = ""
                Return False
            End If

            s = "8" + Format(_linea, "00") + "XXXXX" + Format(_receta, "00") + Format(_eti, "0")
            Me.TDatosEnvio.Text = s
            Return True
        Catch ex As Exception
            SW.Util.MostrarError(ex, "")
            Return False
        End Try

    End Function

    ''' <summary>
    ''' The recipe comes from the button caption. The other three recipe buttons are unchecked so
    ''' that only one stays on. Their own CheckedChanged events then fire with Checked False and do
    ''' nothing.
    ''' </summary>
    Private Sub Ch_R_CheckedChanged(sender As Object, e As EventArgs) Handles Ch_R01.CheckedChanged, Ch_R02.CheckedChanged, Ch_R03.CheckedChanged, Ch_R04.CheckedChanged
        Dim ok As DevExpress.XtraEditors.CheckButton
        ok = CType(sender, DevExpress.XtraEditors.CheckButton)

        If ok.Checked Then
            If IsNumeric(ok.Text) Then

                Me._receta = CInt(ok.Text)

                'Desactivamos las check
                For i As Integer = 1 To 4
                    If Me._receta = i Then

                    Else
                        Me.checkReceta(i).Checked = False
                    End If
                Next

                Me.ColocarTexto()
            End If
        End If

    End Sub

    Private Function checkReceta(numReceta As Integer) As DevExpress.XtraEditors.CheckButton
        ' Looks only among the direct children of PanelRecetaEti for a name such as "Ch_R03" and
        ' takes the first match; no match raises an index error.
        Return Me.PanelRecetaEti.Controls.Find("Ch_R" & Format(numReceta, "00"), False)(0)
    End Function

    ''' <summary>
    ''' Only the first character of the caption is read, so a caption that begins with a digit sets
    ''' _eti to that digit. The other buttons from 0 to 3 are then unchecked.
    ''' </summary>
    Private Sub Ch_E_CheckedChanged(sender As Object, e As EventArgs) Handles Ch_E0.CheckedChanged, Ch_E1.CheckedChanged, Ch_E2.CheckedChanged, Ch_E3.CheckedChanged
        Dim ok As DevExpress.XtraEditors.CheckButton
        ok = CType(sender, DevExpress.XtraEditors.CheckButton)

        If ok.Checked Then
            Dim s As String
            s = ok.Text
            If s <> "" Then
                s = s.Substring(0, 1)
            End If
            If IsNumeric(s) Then

                Me._eti = CInt(s)

                'Desactivamos las check
                For i As Integer = 0 To 3
                    If Me._eti = i Then

                    Else
                        Me.checkEti(i).Checked = False
                    End If
                Next

                Me.ColocarTexto()
            End If
        End If

    End Sub

    Private Function checkEti(numEti As Integer) As DevExpress.XtraEditors.CheckButton
        ' The label buttons are found by a one-digit suffix, such as "Ch_E2", unlike the two-digit
        ' recipe and line names.
        Return Me.PanelRecetaEti.Controls.Find("Ch_E" & Format(numEti, "0"), False)(0)
    End Function

    Private Sub Ch_L_CheckedChanged(sender As Object, e As EventArgs) Handles Ch_L05.CheckedChanged, Ch_L06.CheckedChanged, Ch_L11.CheckedChanged, Ch_L12.CheckedChanged, Ch_L13.CheckedChanged, Ch_L14.CheckedChanged, Ch_L15.CheckedChanged, Ch_L16.CheckedChanged, Ch_L17.CheckedChanged, Ch_L18.CheckedChanged
        Dim op As DevExpress.XtraEditors.CheckButton

        op = CType(sender, DevExpress.XtraEditors.CheckButton)

        If op.Checked Then
            If IsNumeric(op.Text) Then
                Me._linea = CInt(op.Text)

                Me.ColocarTexto()
                ClXtraEditors.ComboBoxEdit.Situar(CoLineaProduccion, "C" & _linea.ToString)
            End If
        End If
    End Sub

    Private Function checkLinea(numLinea As Integer) As DevExpress.XtraEditors.CheckButton
        Return Me.PanelLinea.Controls.Find("Ch_L" & Format(numLinea, "00"), False)(0)
    End Function

#End Region

End Class

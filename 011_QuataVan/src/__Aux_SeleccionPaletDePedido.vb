' Drives a cascading order-line picker on a form whose DevExpress controls are handed in from
' outside: delivery date, then client, centre, order and article, then pallet, box and unit
' quantities. Each choice's EditValueChanged handler clears the levels below it, refills the next
' combo from TB_PEDIDOS (and TB_ELEM_PEDIDO for articles) and enables it, auto-selecting when only
' one entry comes back. Each button opens a grid picker over the same query that fills its combo.
' The chosen client, centre and article resolve to a __Producto.DefArticulo, which
' UnidadesCorrectas uses to check and colour the box and unit counts.
Imports StrTrazaCore.__Core.__Empresa
Imports StrExtensiones.Extensiones
Imports StrTrazaCore

Imports SW.Util
Imports SL.Datos
Imports VALRITO.Types
Imports StrDX.ClXtraEditors
Imports StrDX.XtraGridManager
''' <summary>
''' Holds no controls of its own; every field below refers to a control owned by the calling form,
''' and the class only attaches handlers to them and changes their values and enabled state.
''' </summary>
Public Class __Aux_SeleccionPaletDePedido
#Region "PROPIEDADES"
    ''' <summary>
    ''' Owning object, giving access to the database (Db) and to Core for configuration parameters,
    ''' branch code and production lines.
    ''' </summary>
    Private _strP As __QuataVan
    ''' <summary>
    ''' The ReadOnly fields and the Dim fields that follow are all assigned only in the constructor,
    ''' before IniciarControles attaches handlers to them.
    ''' </summary>
    Private ReadOnly BFechaEntrega As DevExpress.XtraEditors.SimpleButton
    Private ReadOnly TFechaEntrega As DevExpress.XtraEditors.ButtonEdit
    Private ReadOnly CoNPalets As DevExpress.XtraEditors.ComboBoxEdit
    Private ReadOnly BMasPalets As DevExpress.XtraEditors.SimpleButton
    Private ReadOnly BMenosPalets As DevExpress.XtraEditors.SimpleButton
    Dim CoNCajas As DevExpress.XtraEditors.ComboBoxEdit
    Dim BMasCajas As DevExpress.XtraEditors.SimpleButton
    Dim BMenosCajas As DevExpress.XtraEditors.SimpleButton
    Dim CoNUnidades As DevExpress.XtraEditors.ComboBoxEdit
    Dim BMasUnidades As DevExpress.XtraEditors.SimpleButton
    Dim BMenosUnidades As DevExpress.XtraEditors.SimpleButton
    Dim CoCliente As DevExpress.XtraEditors.ComboBoxEdit
    Dim BCliente As DevExpress.XtraEditors.SimpleButton
    Dim CoCentro As DevExpress.XtraEditors.ComboBoxEdit
    Dim BCentro As DevExpress.XtraEditors.SimpleButton
    Dim CoPedido As DevExpress.XtraEditors.ComboBoxEdit
    Dim BPedido As DevExpress.XtraEditors.SimpleButton
    Dim CoArticulo As DevExpress.XtraEditors.ComboBoxEdit
    Dim BArticulo As DevExpress.XtraEditors.SimpleButton
    Dim B0palets As DevExpress.XtraEditors.SimpleButton
    Dim B1palets As DevExpress.XtraEditors.SimpleButton
    Dim B2palets As DevExpress.XtraEditors.SimpleButton
    Dim B48 As DevExpress.XtraEditors.SimpleButton
    Dim B72 As DevExpress.XtraEditors.SimpleButton
    Dim B0 As DevExpress.XtraEditors.SimpleButton
    Dim CoLineaProduccion As DevExpress.XtraEditors.ComboBoxEdit
    Dim BLineaProduccion As DevExpress.XtraEditors.SimpleButton

    ''' <summary>
    ''' Used only to look up an article definition from article, client and centre codes in
    ''' CalcularDefArticulo.
    ''' </summary>
    Dim _Producto As __Producto

    ''' <summary>
    ''' Last definition computed by CalcularDefArticulo; UnidadesCorrectas and
    ''' CoNCajas_EditValueChanged read udCaja, cajasPale and codArticulo from it.
    ''' </summary>
    Dim _articulo As __Producto.DefArticulo
    ''' <summary>
    ''' Exposes the article definition from the latest client, centre or article change, so callers
    ''' read whatever CalcularDefArticulo last stored.
    ''' </summary>
    Public ReadOnly Property Articulo As __Producto.DefArticulo
        Get
            Return _articulo
        End Get
    End Property

    Public ReadOnly Property StrP As __QuataVan
        Get
            Return _strP
        End Get
    End Property
#End Region

#Region "INICIALIZACIONES"
    ''' <summary>
    ''' Takes every control by parameter, keeps references to them and then wires them up; the order
    ''' of the arguments differs from the field order (date text box before its button, B0 last
    ''' among the box buttons).
    ''' </summary>
    Public Sub New(StrProd As __QuataVan,
                   TFechaEntrega_ As DevExpress.XtraEditors.ButtonEdit,
                   BFechaEntrega_ As DevExpress.XtraEditors.SimpleButton,
                   CoNPalets_ As DevExpress.XtraEditors.ComboBoxEdit,
                   BMasPalets_ As DevExpress.XtraEditors.SimpleButton,
                   BMenosPalets_ As DevExpress.XtraEditors.SimpleButton,
                   CoNCajas_ As DevExpress.XtraEditors.ComboBoxEdit,
                   BMasCajas_ As DevExpress.XtraEditors.SimpleButton,
                   BMenosCajas_ As DevExpress.XtraEditors.SimpleButton,
                   CoNUnidades_ As DevExpress.XtraEditors.ComboBoxEdit,
                   BMasUnidades_ As DevExpress.XtraEditors.SimpleButton,
                   BMenosUnidades_ As DevExpress.XtraEditors.SimpleButton,
                   CoCliente_ As DevExpress.XtraEditors.ComboBoxEdit,
                   BCliente_ As DevExpress.XtraEditors.SimpleButton,
                   CoCentro_ As DevExpress.XtraEditors.ComboBoxEdit,
                   BCentro_ As DevExpress.XtraEditors.SimpleButton,
                   CoPedido_ As DevExpress.XtraEditors.ComboBoxEdit,
                   BPedido_ As DevExpress.XtraEditors.SimpleButton,
                   CoArticulo_ As DevExpress.XtraEditors.ComboBoxEdit,
                    BArticulo_ As DevExpress.XtraEditors.SimpleButton,
                   B0palets_ As DevExpress.XtraEditors.SimpleButton,
                   B1palets_ As DevExpress.XtraEditors.SimpleButton,
                   B2palets_ As DevExpress.XtraEditors.SimpleButton,
                   B48_ As DevExpress.XtraEditors.SimpleButton,
                   B72_ As DevExpress.XtraEditors.SimpleButton,
                   B0_ As DevExpress.XtraEditors.SimpleButton,
                   CoLineaProduccion_ As DevExpress.XtraEditors.ComboBoxEdit,
                   BLineaProduccion_ As DevExpress.XtraEditors.SimpleButton)
        ' _strP must be set before _Producto because the product object is built from
        ' StrProd.Core.
        _strP = StrProd
        _Producto = New __Producto(StrProd.Core, Nothing)
        TFechaEntrega = TFechaEntrega_
        BFechaEntrega = BFechaEntrega_
        CoNPalets = CoNPalets_
        BMasPalets = BMasPalets_
        BMenosPalets = BMenosPalets_
        CoNCajas = CoNCajas_
        BMasCajas = BMasCajas_
        BMenosCajas = BMenosCajas_
        CoNUnidades = CoNUnidades_
        BMasUnidades = BMasUnidades_
        BMenosUnidades = BMenosUnidades_
        CoCliente = CoCliente_
        BCliente = BCliente_
        CoCentro = CoCentro_
        BCentro = BCentro_
        CoPedido = CoPedido_
        BPedido = BPedido_
        CoArticulo = CoArticulo_
        BArticulo = BArticulo_
        B0palets = B0palets_
        B1palets = B1palets_
        B2palets = B2palets_
        B0 = B0_
        B48 = B48_
        B72 = B72_
        CoLineaProduccion = CoLineaProduccion_
        BLineaProduccion = BLineaProduccion_
        ' Runs last because it attaches handlers to every field and sets the date text, which
        ' needs all control references already assigned.
        IniciarControles()
    End Sub
    ''' <summary>
    ''' Returns False, after showing the error, if any setup step throws; the constructor ignores
    ''' the result.
    ''' </summary>
    Private Function IniciarControles() As Boolean
        Try
            'Inicializaciones de controles
            ButtonEdit.CargarFuncionesFecha(TFechaEntrega)

            'Combos
            'NOTA: IMPORTANTE, LAS SIGUIENTES COMBOS TODOS TIENEN QUE TENER MISMO Nº DE ELEMENTOS Y ESTO SON LOS Nº DES PALETS A SELECCIONAR
            Dim Indices(50) As String
            ' The array is declared with upper bound 50, so it holds 51 entries, "0" through "50".
            For I As Integer = 0 To 50
                Indices(I) = Format(I)
            Next
            ' Only the box-count combo gets this 0–50 list here; the other combos are filled later
            ' from queries.
            ComboRellenar(CoNCajas, Indices, True)

            'Eventos
            'Utilizar el handler para no lanzar el evento en el resto de bases
            AddHandler CoNPalets.EditValueChanged, AddressOf CoNPalets_EditValueChanged
            ' The pallet and box Mas buttons also listen to EnabledChanged so the preset buttons
            ' follow their enabled state.
            AddHandler BMasPalets.Click, AddressOf BMasPalets_Click
            AddHandler BMasPalets.EnabledChanged, AddressOf BMasPalets_EnabledChanged
            AddHandler BMenosPalets.Click, AddressOf BMenosPalets_Click
            AddHandler CoNCajas.EditValueChanged, AddressOf CoNCajas_EditValueChanged
            AddHandler CoNUnidades.EditValueChanged, AddressOf CoNUnidades_EditValueChanged
            AddHandler BMasCajas.Click, AddressOf BMasCajas_Click
            AddHandler BMasCajas.EnabledChanged, AddressOf BMasCajas_EnabledChanged
            AddHandler BMenosCajas.Click, AddressOf BMenosCajas_Click
            AddHandler BMasUnidades.Click, AddressOf BMasUnidades_Click
            AddHandler BMenosUnidades.Click, AddressOf BMenosUnidades_Click

            AddHandler BFechaEntrega.Click, AddressOf BFechaEntrega_Click
            AddHandler TFechaEntrega.EditValueChanged, AddressOf TFechaEntrega_EditValueChanged

            AddHandler BCliente.Click, AddressOf BCliente_Click
            AddHandler CoCliente.EditValueChanged, AddressOf CoCliente_EditValueChanged
            AddHandler CoCliente.EnabledChanged, AddressOf CoCliente_EnabledChanged
            AddHandler BCentro.Click, AddressOf BCentro_Click
            AddHandler CoCentro.EditValueChanged, AddressOf CoCentro_EditValueChanged
            AddHandler CoCentro.EnabledChanged, AddressOf CoCentro_EnabledChanged
            AddHandler BPedido.Click, AddressOf BPedido_Click
            AddHandler CoPedido.EnabledChanged, AddressOf CoPedido_EnabledChanged
            AddHandler CoPedido.EditValueChanged, AddressOf CoPedido_EditValueChanged
            AddHandler BArticulo.Click, AddressOf BArticulo_Click
            AddHandler CoArticulo.EnabledChanged, AddressOf CoArticulo_EnabledChanged
            AddHandler CoArticulo.EditValueChanged, AddressOf CoArticulo_EditValueChanged
            AddHandler B0palets.Click, AddressOf B0palets_Click
            AddHandler B1palets.Click, AddressOf B1palets_Click
            AddHandler B2palets.Click, AddressOf B2palets_Click
            AddHandler B48.Click, AddressOf B48_Click
            AddHandler B72.Click, AddressOf B72_Click
            AddHandler B0.Click, AddressOf B0_Click
            AddHandler BLineaProduccion.Click, AddressOf BLineaProduccion_Click


            ' Set after the handlers are attached, so a change of date text here can run
            ' TFechaEntrega_EditValueChanged and load today's clients.
            TFechaEntrega.Text = Format(Now, "d")

            ' Production lines do not depend on date or client, so they are loaded once at
            ' start-up.
            RellenaLineasProduccion()
            Return True

        Catch ex As Exception
            ' MostrarError is shown and setup stops at the failing step; handlers attached before
            ' it stay attached.
            MostrarError(ex)
            Return False
        End Try

    End Function
#End Region


#Region "EVENTOS"
#Region "PALETS"


    ''' <summary>
    ''' Reacts to a pallet-count change only when no article is chosen, by clearing the box count;
    ''' with an article selected it does nothing.
    ''' </summary>
    Private Sub CoNPalets_EditValueChanged(sender As Object, e As EventArgs)
        Try
            ' VCad is applied to the article combo text before it is tested as empty.
            Dim C As String = CoArticulo.Text
            C = VCad(C)
            If C = "" Then
                CoNCajas.EditValue = ""
                Exit Sub
            End If
        Catch ex As Exception
            MostrarError(ex)

        End Try

    End Sub

#End Region

#Region "UNIDADES"
    ''' <summary>
    ''' Colours and validates the unit and box counts against the current article; returns True only
    ''' when units fit the box count and the box count lies between 1 and cajasPale.
    ''' </summary>
    Public Function UnidadesCorrectas() As Boolean
        Dim udCaja As Integer = _articulo.udCaja
        Dim NCajas As Integer = A_Integer(CoNCajas.Text)
        Dim NUnidades As Integer = A_Integer(CoNUnidades.Text)

        ' Units allowed for NCajas boxes run from one more than a full NCajas-1 boxes up to NCajas
        ' full boxes, e.g. udCaja 6 and 3 boxes give 13 to 18.
        Dim UnidsMin As Integer = (NCajas - 1) * udCaja + 1
        Dim UnidsMax As Integer = NCajas * udCaja

        ' Exactly full boxes (18 in that example) is dark green; a partly filled last box such as
        ' 15 is orange; 20 or 12 is red and returns False immediately.
        If NUnidades = UnidsMax Then
            CoNUnidades.ForeColor = Color.DarkGreen
        Else
            ' Returning here leaves the box combo colour as it was, because the box check below is
            ' skipped.
            If NUnidades > UnidsMax OrElse NUnidades < UnidsMin Then
                CoNUnidades.ForeColor = Color.Red
                Return False
            Else
                CoNUnidades.ForeColor = Color.Orange
            End If

        End If


        ' Box check: with cajasPale 40, 3 boxes is green and True, 41 boxes is red and False. Zero
        ' boxes always fails here, even though 0 units equals UnidsMax (0) and was coloured green
        ' above.
        Dim CajasPale As Integer = _articulo.cajasPale
        If NCajas <= CajasPale AndAlso NCajas > 0 Then
            CoNCajas.ForeColor = Color.DarkGreen
            Return True
        Else
            CoNCajas.ForeColor = Color.Red
            Return False
        End If
    End Function
    ''' <summary>
    ''' Reads the three codes from the combo texts, asks _Producto for the matching definition and
    ''' stores it in _articulo before returning it; called after client, centre and article changes.
    ''' </summary>
    Private Function CalcularDefArticulo() As __Producto.DefArticulo
        Dim CodArticulo As String = CoArticulo.Text
        CodArticulo = VCad(CodArticulo)

        Dim CodCliente As String = CoCliente.Text
        CodCliente = VCad(CodCliente)

        Dim CodCentro As String = CoCentro.Text
        CodCentro = VCad(CodCentro)

        ' Empty client or centre codes are passed through as they are; the lookup receives
        ' whatever VCad returned.
        _articulo = _Producto.Articulo(CodArticulo, CodCliente, CodCentro)
        Return _articulo

    End Function
    ''' <summary>
    ''' Recomputes the unit count as udCaja times the chosen boxes, then revalidates, e.g. 12 units
    ''' per box and 4 boxes puts 48 in CoNUnidades.
    ''' </summary>
    Private Sub CoNCajas_EditValueChanged(sender As Object, e As EventArgs)
        Try

            ' With no article code there is nothing to multiply, so the unit count is cleared
            ' instead.
            If _articulo.codArticulo = "" Then
                CoNUnidades.EditValue = ""
            Else
                Dim NCajas As Integer = A_Integer(CoNCajas.EditValue.ToString)

                ' Setting EditValue here raises CoNUnidades_EditValueChanged, so UnidadesCorrectas
                ' runs once from there and again on the next line.
                CoNUnidades.EditValue = (_articulo.udCaja * NCajas)
            End If
            UnidadesCorrectas()

        Catch ex As Exception
            MostrarError(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Any manual edit of the unit count is revalidated, which recolours both quantity combos.
    ''' </summary>
    Private Sub CoNUnidades_EditValueChanged(sender As Object, e As EventArgs)
        Try
            UnidadesCorrectas()
        Catch ex As Exception
            MostrarError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Adds one pallet to whatever number the text holds, with no upper limit; errors are discarded
    ''' without a message.
    ''' </summary>
    Private Sub BMasPalets_Click(sender As Object, e As EventArgs)
        Try

            Dim Cajas As Integer = A_Integer(CoNPalets.Text) + 1
            CoNPalets.Text = Format(Cajas)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Box count can go above the 50 listed entries because the new value is written to the text
    ''' rather than picked from the list.
    ''' </summary>
    Private Sub BMasCajas_Click(sender As Object, e As EventArgs)
        Try

            Dim Cajas As Integer = A_Integer(CoNCajas.Text) + 1
            CoNCajas.Text = Format(Cajas)
        Catch ex As Exception

        End Try
    End Sub
    Private Sub BMasUnidades_Click(sender As Object, e As EventArgs)
        Try

            Dim Unidades As Integer = A_Integer(CoNUnidades.Text) + 1
            CoNUnidades.Text = Format(Unidades)

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Lowering pallets stops at 0: from "0" the computed -1 makes it exit without changing the
    ''' text.
    ''' </summary>
    Private Sub BMenosPalets_Click(sender As Object, e As EventArgs)
        Try
            Dim Cajas As Integer = A_Integer(CoNPalets.Text) - 1
            If Cajas < 0 Then Exit Sub
            CoNPalets.Text = Format(Cajas)

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Boxes stop at 1: from "1" the computed 0 makes it exit, so the box count cannot be lowered
    ''' to 0 with this button.
    ''' </summary>
    Private Sub BMenosCajas_Click(sender As Object, e As EventArgs)
        Try
            Dim Cajas As Integer = A_Integer(CoNCajas.Text) - 1
            If Cajas <= 0 Then Exit Sub
            CoNCajas.Text = Format(Cajas)

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Units stop at 1 the same way as boxes.
    ''' </summary>
    Private Sub BMenosUnidades_Click(sender As Object, e As EventArgs)
        Try
            Dim Unidades As Integer = A_Integer(CoNUnidades.Text) - 1
            If Unidades <= 0 Then Exit Sub
            CoNUnidades.Text = Format(Unidades)

        Catch ex As Exception

        End Try
    End Sub
#End Region

#Region "CONTROL DE CAMBIOS DE FECHA"
    ''' <summary>
    ''' A new date invalidates everything below it: the centre is cleared and emptied and the client
    ''' list reloaded for the new date.
    ''' </summary>
    Private Sub TFechaEntrega_EditValueChanged(sender As Object, e As EventArgs)
        'FECHAS
        Try
            CoCentro.Text = ""
            ComboVaciar(CoCentro)
            RellenaClientes()
            ' A valid date enables the client combo and positions it on the fixed code "00909"; an
            ' invalid one clears and disables it.
            If IsDate(TFechaEntrega.Text) = True Then
                CoCliente.Enabled = True
                Situar(CoCliente, "00909")
            Else
                CoCliente.EditValue = Nothing
                CoCliente.Enabled = False
            End If

        Catch ex As Exception

        End Try

    End Sub
#End Region

#Region "CLIENTE"
    ''' <summary>
    ''' Returns two columns: a display label built from the padded client code plus name, and the
    ''' name used for ordering; CDate throws if the date text is not a valid date.
    ''' </summary>
    Private Function DtSelClientes() As DataTable
        'Obtiene tabla con datos (CodClientes) de Clientes  de acuerdo con los valores actualmente seleccionados en los controles
        'Para un componente que tiene guardad la columna CODTERCERO, Esta función permite obtener un DataTable con TODOS los Clientes
        'que están a la fecha de la entrega seleccionada.
        '
        'Existen 4 funciones 
        '----------------------------
        'dtSelClientes: Obtiene tabla con datos (CodClientes) de Clientes  de acuerdo con los valores actualmente seleccionados en los controles
        'dtSelCentros: Obtiene tabla con datos (CodCentros) de Centros  de acuerdo con los valores actualmente seleccionados en los controles
        'RellenarCmbClientes: Rellena combo CoCliente con Clientes que están asigndos dada La Fecha de entrega (si no hay fecha de entrega=>combo vacio)
        'RellenarCmbCentros: Rellena combo CoCentro con Centros que están en las líneas de Pedidos dada la FEntrega y especificos de un Cliente a determinada Fecha de entrega (si no hay CodClientes=>combo vacio)


        Dim Cmd As String
        ' LEFT(code + six spaces, 6) pads short codes to a fixed width, e.g. "123" becomes "123
        ' " followed by two spaces and the name, so names line up in the combo.
        Cmd = "SELECT DISTINCT LEFT(COD_TERCERO + '      ',6) +'  ' + NOMBRE_TERCERO,NOMBRE_TERCERO"
        Cmd = Cmd & " FROM TB_PEDIDOS"
        Cmd = Cmd & " WHERE CAST(FECHA_ENTREGA AS DATE)=" & _strP.Db.ToSql(CDate(TFechaEntrega.Text))
        'Solo para Tipo Clientes que MandanPedidos(CodParamConfig=MandaPedidos)
        Dim TipoCliente As String = _strP.Core.ParametroConfiguracion("CYE_TipoCliente")
        ' An empty CYE_TipoCliente parameter adds no client-type filter, so every client with
        ' orders on that date is listed.
        If TipoCliente <> "" Then
            Cmd = Cmd & _strP.Core.Db.GetSqlFilter("", "TIPO_TERCERO", TipoCliente, Type_.BasicDataTypes.cadena)
        End If
        Cmd = Cmd & " ORDER BY NOMBRE_TERCERO"
        'Obtener tabla
        Return _strP.Db.GetDataTable(Cmd)
    End Function
    ''' <summary>
    ''' Same shape as DtSelClientes but for centres, narrowed to the selected client only when the
    ''' client combo yields a non-empty code; otherwise every centre with orders on that date is
    ''' returned.
    ''' </summary>
    Private Function DtSelCentros() As DataTable
        'Obtiene tabla con datos (CodClientes) de Clientes  de acuerdo con los valores actualmente seleccionados en los controles
        'Para un componente que tiene guardad la columna CODTERCERO, Esta función permite obtener un DataTable con TODOS los Clientes
        'que están a la fecha de la entrega seleccionada.
        'Existen 4 funciones 
        '----------------------------
        'dtSelClientes: Obtiene tabla con datos (CodClientes) de Clientes  de acuerdo con los valores actualmente seleccionados en los controles
        'dtSelCentros: Obtiene tabla con datos (CodCentros) de Centros  de acuerdo con los valores actualmente seleccionados en los controles
        'RellenarCmbClientes: Rellena combo CoCliente con Clientes que están asigndos dada La Fecha de entrega (no hay fecha de entrega=>combo vacio)
        'RellenarCmbCentros: Rellena combo CoCentro con Centros que están en las líneas de Pedidos dada la FEntrega y especificos de un Cliente a determinada Fecha de entrega (si no hay CodClientes=>combo vacio)

        Dim Cmd As String
        Cmd = "SELECT DISTINCT LEFT(COD_CENTRO + '      ',6) +'  ' + NOMBRE_CENTRO,NOMBRE_CENTRO"
        Cmd = Cmd & " FROM TB_PEDIDOS"
        Cmd = Cmd & " WHERE CAST(FECHA_ENTREGA AS DATE)=" & _strP.Db.ToSql(CDate(TFechaEntrega.Text))
        Dim CodCliente As String = CoCliente.Text
        CodCliente = VCad(CodCliente)
        If CodCliente <> "" Then
            Cmd = Cmd & " AND COD_TERCERO=" & _strP.Db.ToSql(CodCliente)
        End If
        Cmd = Cmd & " ORDER BY NOMBRE_CENTRO"
        'Obtener tabla
        Return _strP.Db.GetDataTable(Cmd)
    End Function
    ''' <summary>
    ''' Fills the centre combo only when there is both a valid date and a client; in every other
    ''' case, including a missing table, it disables the combo and returns False.
    ''' </summary>
    Private Function RellenaCentros() As Boolean
        Try
            Dim CodCliente As String = CoCliente.Text
            CodCliente = VCad(CodCliente)
            If IsDate(TFechaEntrega.Text) = True AndAlso CodCliente <> "" Then
                Dim Dt As DataTable = DtSelCentros()
                If Dt Is Nothing Then
                    CoCentro.Enabled = False
                    Return False
                End If

                'Centros
                Dim Ar() As String = A_Array(Dt)
                Return ComboRellenar(CoCentro, Ar)
            Else
                CoCentro.Enabled = False
                Return False
            End If
        Catch ex As Exception
            MostrarError(ex)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Fills the client combo for a valid date; with no valid date or no table it disables the
    ''' client combo and returns False.
    ''' </summary>
    Private Function RellenaClientes() As Boolean
        Try

            If IsDate(TFechaEntrega.Text) = True Then
                Dim Dt As DataTable = DtSelClientes()
                If Dt Is Nothing Then
                    CoCliente.Enabled = False
                    Return False
                End If

                'Clientes
                Dim Ar() As String = A_Array(Dt)
                Return ComboRellenar(CoCliente, Ar)
            Else
                CoCliente.Enabled = False
                Return False
            End If
        Catch ex As Exception
            MostrarError(ex)
            Return False
        End Try
    End Function

    'CONTROLES EVENTOS
    Private Sub BCliente_Click(sender As Object, e As EventArgs)
        Try
            ' The picker grid uses the same query as the combo, so the first column of the chosen
            ' row matches a combo entry's text.
            Dim DtCli As DataTable = DtSelClientes()
            If DtCli Is Nothing Then Exit Sub

            Dim RowSelected As DataRow = Nothing
            MostrarGrid_Seleccion("SELECCIONE CLIENTE", DtCli, , False, "EnfMSelCliente", , False, RowSelected)
            If RowSelected Is Nothing Then Exit Sub
            Situar(CoCliente, RowSelected(0).ToString) 'Provocará el evento CoCliente_EditValueChanged que actualiza la pantalla
        Catch ex As Exception
            MostrarError(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Same pattern as BCliente_Click, over the centre query.
    ''' </summary>
    Private Sub BCentro_Click(sender As Object, e As EventArgs)
        Try
            Dim DtCen As DataTable = DtSelCentros()
            If DtCen Is Nothing Then Exit Sub

            Dim RowSelected As DataRow = Nothing
            MostrarGrid_Seleccion("SELECCIONE PLATAFORMA", DtCen, , False, "EnfMSelCentro", , False, RowSelected)
            If RowSelected Is Nothing Then Exit Sub
            Situar(CoCentro, RowSelected(0).ToString) 'Provocará el evento CoCentro_EditValueChanged que actualiza la pantalla
        Catch ex As Exception
            MostrarError(ex)
        End Try
    End Sub
    ''' <summary>
    ''' A client change resets the centre; exceptions are discarded without a message.
    ''' </summary>
    Private Sub CoCliente_EditValueChanged(sender As Object, e As EventArgs)
        'Al seleccionar cliente
        Try
            CoCentro.EditValue = ""
            Dim CodCliente As String = A_Texto_O(CoCliente.EditValue)
            If CodCliente = "" Then
                CoCentro.Enabled = False
            Else
                RellenaCentros()
                ' With exactly one centre it is selected automatically and orders are loaded
                ' straight away; setting EditValue also raises CoCentro_EditValueChanged, which
                ' loads the orders again.
                If CoCentro.Properties.Items.Count > 0 Then
                    CoCentro.Enabled = True
                    If CoCentro.Properties.Items.Count = 1 Then
                        CoCentro.EditValue = CoCentro.Properties.Items(0)
                        RellenaPedidos()
                        CoPedido.Enabled = True
                    End If
                Else
                    CoCentro.Enabled = False
                End If
            End If

            ' Runs even when the client is cleared, so _articulo is recomputed with an empty
            ' client code.
            CalcularDefArticulo()
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' A centre change empties the order list first so no order from the previous centre stays
    ''' selectable.
    ''' </summary>
    Private Sub CoCentro_EditValueChanged(sender As Object, e As EventArgs)
        Try

            ComboVaciar(CoPedido)
            CoPedido.Text = ""
            Dim CodCentro As String = A_Texto_O(CoCentro.EditValue)
            If CodCentro = "" Then
                CoPedido.Text = ""
                CoPedido.Enabled = False
            Else
                RellenaPedidos()
                ' Mirrors the client handler one level down: one order is auto-selected and its
                ' articles loaded and enabled.
                If CoPedido.Properties.Items.Count > 0 Then
                    CoPedido.Enabled = True
                    If CoPedido.Properties.Items.Count = 1 Then
                        CoPedido.EditValue = CoPedido.Properties.Items(0)
                        RellenaArticulos()
                        CoArticulo.Enabled = True
                    End If
                Else
                    CoPedido.Enabled = False
                End If
            End If
            ' Recomputed after each centre change because the article definition depends on the
            ' centre code.
            CalcularDefArticulo()

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Same picker pattern as the other buttons, over the order query; returns quietly when no
    ''' centre is chosen.
    ''' </summary>
    Private Sub BPedido_Click(sender As Object, e As EventArgs)
        Try
            Dim Dt As DataTable = DtSelPedido()
            If Dt Is Nothing Then Exit Sub

            Dim RowSelected As DataRow = Nothing
            MostrarGrid_Seleccion("SELECCIONE PEDIDO", Dt, , False, "EnfMSelPedido", , False, RowSelected)
            If RowSelected Is Nothing Then Exit Sub
            Situar(CoPedido, RowSelected(0).ToString) 'Provocará el evento CoPedido_EditValueChanged que actualiza la pantalla
        Catch ex As Exception
            MostrarError(ex)
        End Try

    End Sub
    ''' <summary>
    ''' Returns Nothing when there is no centre; otherwise lists distinct order codes for the date,
    ''' centre and current branch, leaving out cancelled orders and those with an origin order. The
    ''' client is not part of this filter, only the centre.
    ''' </summary>
    Private Function DtSelPedido() As DataTable
        Dim Cmd As String
        Dim CodCentro As String = CoCentro.Text
        CodCentro = VCad(CodCentro)
        If CodCentro = "" Then Return Nothing

        Cmd = "SELECT DISTINCT COD_PEDIDO"
        Cmd = Cmd & " FROM TB_PEDIDOS"
        ' CDate on the date text throws if it is not a date; callers either check IsDate first or
        ' catch the exception.
        Cmd = Cmd & " WHERE CAST(FECHA_ENTREGA AS DATE)=" & _strP.Db.ToSql(CDate(TFechaEntrega.Text))
        'Solo para Tipo Clientes que MandanPedidos(CodParamConfig=MandaPedidos)
        Dim TipoCliente As String = _strP.Core.ParametroConfiguracion("CYE_TipoCliente")
        If TipoCliente <> "" Then
            Cmd = Cmd & _strP.Core.Db.GetSqlFilter("", "TIPO_TERCERO", TipoCliente, Type_.BasicDataTypes.cadena)
        End If
        ' Limits orders to the branch code of the current Core.
        Cmd = Cmd & " AND SIGES_CDDELEGA=" & _strP.Db.ToSql(_strP.Core.CompanyBranchCode)
        Cmd = Cmd & " AND FECHA_ANULACION IS NULL"
        Cmd = Cmd & " AND COD_PEDIDO_ORI IS NULL"  'ME AHORRO EXPEDICIONES ANULADAS POR TRAZABILIDAD POR UNA RECOGIDA SIN CMR

        Cmd = Cmd & " AND COD_CENTRO=" & _strP.Db.ToSql(CodCentro)
        Cmd = Cmd & " ORDER BY COD_PEDIDO"

        Return _strP.Db.GetDataTable(Cmd)


    End Function
    ''' <summary>
    ''' Needs a valid date; a missing centre comes back as Nothing from DtSelPedido and disables the
    ''' order combo.
    ''' </summary>
    Private Function RellenaPedidos() As Boolean
        'PEDIDOS
        Try


            If IsDate(TFechaEntrega.Text) = True Then
                Dim Dt As DataTable = DtSelPedido()
                If Dt Is Nothing Then
                    CoPedido.Enabled = False
                    Return False
                End If

                'Pedidos
                Dim Ar() As String = A_Array(Dt)
                Return ComboRellenar(CoPedido, Ar)
            Else
                ' Without a valid date it is the centre combo, not the order combo, that is
                ' disabled.
                CoCentro.Enabled = False
                Return False
            End If
        Catch ex As Exception
            MostrarError(ex)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Each of these four handlers keeps a picker button's enabled state equal to its combo's.
    ''' </summary>
    Private Sub CoCliente_EnabledChanged(sender As Object, e As EventArgs)
        'La propiedad enabled de boton y el combo del cliente se activan a la vez
        BCliente.Enabled = CoCliente.Enabled
    End Sub

    Private Sub CoCentro_EnabledChanged(sender As Object, e As EventArgs)
        BCentro.Enabled = CoCentro.Enabled
    End Sub
    Private Sub CoPedido_EnabledChanged(sender As Object, e As EventArgs)
        BPedido.Enabled = CoPedido.Enabled
    End Sub
    Private Sub CoArticulo_EnabledChanged(sender As Object, e As EventArgs)
        BArticulo.Enabled = CoArticulo.Enabled
    End Sub

#End Region

#Region "ARTICULO"

    ''' <summary>
    ''' Opens the article picker; when DtSelArticulo returns Nothing it has already disabled the
    ''' relevant control.
    ''' </summary>
    Private Sub BArticulo_Click(sender As Object, e As EventArgs)
        Try
            Dim Dt As DataTable = DtSelArticulo()
            If Dt Is Nothing Then
                Exit Sub

            End If

            Dim RowSelected As DataRow = Nothing
            MostrarGrid_Seleccion("SELECCIONE ARTICULO", Dt, , False, "EnfMSelArt", , False, RowSelected)
            If RowSelected Is Nothing Then Exit Sub
            Situar(CoArticulo, RowSelected(0).ToString) 'provocará el evento CoArticulo_EditValueChanged que actualiza la pantalla
        Catch ex As Exception
            MostrarError(ex)
        End Try

    End Sub
    ''' <summary>
    ''' Each missing prerequisite disables the control one level above the article: no date disables
    ''' the centre, no centre disables the order, no order disables the article.
    ''' </summary>
    Private Function DtSelArticulo() As DataTable
        If IsDate(TFechaEntrega.Text) = True Then

            Dim CodCentro As String = CoCentro.Text
            CodCentro = VCad(CodCentro)
            If CodCentro <> "" Then

                'loteOperacional para traer todos los artículos de un pedido
                Dim CodPedido As String = CoPedido.Text
                ' The order text is used as it stands, without VCad, because the order combo holds
                ' bare COD_PEDIDO values.
                If CodPedido <> "" Then
                    Dim Cmd As String
                    'Orden BD
                    Cmd = "SELECT DISTINCT LEFT(L.COD_ARTICULO+'         ',9)+L.CONCEPTO,L.COD_ARTICULO"
                    Cmd = Cmd & " FROM TB_PEDIDOS C JOIN TB_ELEM_PEDIDO L ON L.COD_PEDIDO=C.COD_PEDIDO"
                    'Filtros Cabecera
                    Cmd = Cmd & " WHERE CAST(C.FECHA_ENTREGA AS DATE)=" & _strP.Db.ToSql(CDate(TFechaEntrega.Text))
                    'Solo para Tipo Clientes que MandanPedidos(CodParamConfig=MandaPedidos)
                    Dim TipoCliente As String = _strP.Core.ParametroConfiguracion("CYE_TipoCliente")
                    If TipoCliente <> "" Then
                        Cmd = Cmd & _strP.Core.Db.GetSqlFilter("C", "TIPO_TERCERO", TipoCliente, Type_.BasicDataTypes.cadena)
                    End If
                    Cmd = Cmd & " AND C.COD_CENTRO=" & _strP.Db.ToSql(CodCentro)
                    Cmd = Cmd & " AND C.COD_PEDIDO=" & _strP.Db.ToSql(CodPedido)
                    'Ordenación
                    Cmd = Cmd & " ORDER BY L.COD_ARTICULO"
                    'Obtener tabla
                    Dim Dt As DataTable = _strP.Db.GetDataTable(Cmd)

                    Return Dt

                Else
                    CoArticulo.Enabled = False
                    Return Nothing
                End If

            Else
                CoPedido.Enabled = False
                Return Nothing

            End If
        Else
            CoCentro.Enabled = False
            Return Nothing

        End If


    End Function
    ''' <summary>
    ''' Fills the article combo from DtSelArticulo; returns False when that gives Nothing, leaving
    ''' the combo's current list as it was.
    ''' </summary>
    Private Function RellenaArticulos() As Boolean

        Try
            Dim Dt As DataTable = DtSelArticulo()
            If Dt Is Nothing Then
                Return False
            End If

            'Combo Artículo
            Dim Ar() As String = A_Array(Dt)
            Return ComboRellenar(CoArticulo, Ar)

        Catch ex As Exception
            MostrarError(ex)
            Return False
        End Try

    End Function
#End Region

#Region "LINEAS DE PRODUCCION"
    ''' <summary>
    ''' Delegates both filling and picking of production lines to the company's ProduccionLineas
    ''' object.
    ''' </summary>
    Private Function RellenaLineasProduccion() As Boolean

        Try
            _strP.Core.Empresa.ProduccionLineas.WinRellenaCombo(CoLineaProduccion)
            Return True
        Catch ex As Exception
            MostrarError(ex)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Has no Try block, so any exception from the selection screen leaves this handler unhandled.
    ''' </summary>
    Private Sub BLineaProduccion_Click(sender As Object, e As EventArgs)
        _strP.Core.Empresa.ProduccionLineas.WinPantallaSeleccionar(CoLineaProduccion)
    End Sub
#End Region


#Region "PEDIDOS PALETS"
#Region "EVENTOS"
    ''' <summary>
    ''' A cleared order clears and disables the article; otherwise the article list is reloaded and
    ''' enabled only if it has entries.
    ''' </summary>
    Private Sub CoPedido_EditValueChanged(sender As Object, e As EventArgs)
        'Al seleccionar pedido
        'actualizar combo articulos
        Try
            Dim CodPedido As String = A_Texto_O(CoPedido.EditValue)
            If CodPedido = "" Then
                CoArticulo.EditValue = Nothing
                CoArticulo.Enabled = False
            Else
                RellenaArticulos()
                If CoArticulo.Properties.Items.Count > 0 Then
                    CoArticulo.Enabled = True
                Else
                    CoArticulo.Enabled = False
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' A non-empty article enables the pallet and box controls; the unit buttons are not touched
    ''' here.
    ''' </summary>
    Private Sub CoArticulo_EditValueChanged(sender As Object, e As EventArgs)
        Try
            'Habilitar Detalle de Unidades
            Dim CodArti As String = A_Texto_O(CoArticulo.EditValue)
            Dim Enable As Boolean
            If CodArti <> "" Then
                Enable = True
            Else
                Enable = False
            End If
            ' Changing BMasPalets and BMasCajas here raises their EnabledChanged handlers, which
            ' pass the state on to the preset buttons.
            CoNPalets.Enabled = Enable
            BMasPalets.Enabled = Enable
            BMenosPalets.Enabled = Enable
            CoNCajas.Enabled = Enable
            BMasCajas.Enabled = Enable
            BMenosCajas.Enabled = Enable

            'Obtener DefArticulo
            CalcularDefArticulo()

        Catch ex As Exception

        End Try
    End Sub

#End Region

    'PEDIDOS PALE PRESELECCION IMPORTE
    Private Sub B0palets_Click(sender As Object, e As EventArgs)
        ' The preset buttons write the text directly, raising the matching EditValueChanged
        ' handler like a manual entry.
        CoNPalets.Text = "0"
    End Sub
    Private Sub B1palets_Click(sender As Object, e As EventArgs)
        CoNPalets.Text = "1"
    End Sub

    Private Sub B2palets_Click(sender As Object, e As EventArgs)
        CoNPalets.Text = "2"
    End Sub
    ''' <summary>
    ''' 48 and 72 are box presets and go into CoNCajas, not the pallet count.
    ''' </summary>
    Private Sub B48_Click(sender As Object, e As EventArgs)
        CoNCajas.Text = "48"
    End Sub
    Private Sub B72_Click(sender As Object, e As EventArgs)
        CoNCajas.Text = "72"
    End Sub
    Private Sub B0_Click(sender As Object, e As EventArgs)
        ' Takes the count from the button's own caption, so changing that caption on the form
        ' changes the value written.
        CoNCajas.Text = DirectCast(sender, DevExpress.XtraEditors.SimpleButton).Text
    End Sub

    ''' <summary>
    ''' The pallet presets follow BMasPalets, which CoArticulo_EditValueChanged enables only when an
    ''' article is chosen.
    ''' </summary>
    Private Sub BMasPalets_EnabledChanged(sender As Object, e As EventArgs)
        B0palets.Enabled = BMasPalets.Enabled
        B1palets.Enabled = BMasPalets.Enabled
        B2palets.Enabled = BMasPalets.Enabled
    End Sub
    ''' <summary>
    ''' The box presets, including B0, follow BMasCajas in the same way.
    ''' </summary>
    Private Sub BMasCajas_EnabledChanged(sender As Object, e As EventArgs)
        B72.Enabled = BMasCajas.Enabled
        B48.Enabled = BMasCajas.Enabled
        B0.Enabled = BMasCajas.Enabled
    End Sub

#End Region

    ''' <summary>
    ''' Opens a calendar for the date box; a date picked there reaches the cascade through
    ''' TFechaEntrega_EditValueChanged.
    ''' </summary>
    Private Sub BFechaEntrega_Click(sender As Object, e As EventArgs)
        Try
            MostrarCalendario(TFechaEntrega)
        Catch ex As Exception

        End Try
    End Sub
#End Region


End Class

' Shows one production line's name, its machines and a production summary for a chosen number of
' past days, and can ping the selected machines. The constructor stores the shared context and the
' line code. Load fills the days combo, looks up the line row, sets _formCargado and then calls
' Rellenar, which fills the header and both grids. RellenarProduccion rebuilds its query whenever
' the date or article checkbox or the days combo changes. It does nothing until _formCargado is
' set. Closing empties both grids and saves the form position with both checkbox states.
Imports VALRITO
Imports VALRITO.Types
Imports StrDX

Public Class FrmInfoLinea
    Dim _StrP As __QuataVan
    Dim _lineaProd_Real As String
    Dim _drLinea As DataRow
    Dim _StrGridMaquinas As XtraGridManager
    Dim _StrGridProduccion As XtraGridManager
    ''' <summary>
    ''' Set only after the combo is filled and the line row is looked up, so change events raised
    ''' earlier in Load do not run a production query.
    ''' </summary>
    Dim _formCargado As Boolean

    Public Sub New(ByVal StrP_ As __QuataVan, ByVal lineaProd_Real_ As String)
        InitializeComponent()

        _StrP = StrP_
        _lineaProd_Real = lineaProd_Real_
    End Sub

    Private Sub FInfoLinea_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' An empty line code closes the form before any lookup or grid is created.
            If _lineaProd_Real = "" Then
                MsgBox("No se ha indicado la línea de producción")
                Me.Close()
                Exit Sub
            End If

            ' The lookback choices are in days and default to "0". With the date filter in
            ' RellenarProduccion, "0" means production since today's midnight.
            ClXtraEditors.ComboBoxEdit.ComboRellenar(CoDias, {"0", "1", "2", "3", "4", "5", "10", "15", "20", "25", "30", "50", "100", "180", "365"}, True, "0", False, False, False)

            ' This can yield Nothing for an unknown code, which Rellenar handles by closing the
            ' form.
            _drLinea = _StrP.Core.Empresa.ProduccionLineas.DataRow(_lineaProd_Real)

            _formCargado = True

            Rellenar()
        Catch ex As Exception
            SW.Util.MostrarError(ex, "")
        End Try

    End Sub

    Private Function Rellenar() As Boolean

        Try
            If _drLinea Is Nothing Then
                MsgBox("Línea no encontrada:" & _lineaProd_Real)
                Me.Close()
                Rellenar = False
                Exit Function
            End If

            LCodLinea.Text = _lineaProd_Real
            LNombreLinea.Text = _drLinea("Nombre").ToString()

            RellenarMaquinas()
            RellenarProduccion()

            Rellenar = True
        Catch ex As Exception
            SW.Util.MostrarError(ex, "")
            Rellenar = False
        End Try

    End Function

    Private Function RellenarMaquinas() As Boolean

        Dim consulta As String = ""

        Try
            ' The grid manager is created once and reused, so later calls only reload rows.
            If _StrGridMaquinas Is Nothing Then
                _StrGridMaquinas = New XtraGridManager(GridMaquinas, _StrP.Db, "InfoMaquinasLinea", "Defecto", "", "", "")
            End If

            consulta = "SELECT MQ.Maquina,MQ.Nombre,MQ.TipoMaquina,MQ.Orden"
            consulta += ",MQ.IP,MQ.Marca,MQ.Modelo,MQ.Observaciones"
            consulta += " FROM P_Maquinas MQ"
            consulta += " WHERE MQ.LineaProduccion=" & _StrP.Db.ToSql(_lineaProd_Real)
            consulta += " ORDER BY MQ.Orden"

            _StrGridMaquinas.RellenaLista(consulta)

            RellenarMaquinas = True
        Catch ex As Exception
            SW.Util.MostrarError(ex, "")
            RellenarMaquinas = False
        End Try
    End Function

    Private Function RellenarProduccion() As Boolean

        If Not _formCargado Then
            Return False
        End If

        Try
            Static Sufijo As String = ""

            Dim SQLDef As String
            Dim camposColumnas As String
            Dim camposAgrupacion As String
            Dim SQL As String
            Dim Dias As Integer

            ' The grid key grows with each checked option ("Def", "Def_FE", "Def_ART",
            ' "Def_FE_ART"), so each column combination gets its own key.
            SQLDef = "Def"
            camposColumnas = ""
            camposAgrupacion = ""

            If ChFecha.Checked Then
                camposColumnas &= ",CAST(E.Fecha_Prod AS DATE) FechaProduccion"
                camposAgrupacion = ",CAST(E.Fecha_Prod AS DATE)"
                SQLDef &= "_FE"
            End If

            If ChArticulo.Checked Then
                camposColumnas &= ",E.Cod_Articulo CodArticulo,A.Nombre"
                camposAgrupacion &= ",E.Cod_Articulo,A.Nombre"
                SQLDef &= "_ART"
            End If

            camposColumnas &= ",COUNT(E.ID) Pales"
            camposColumnas &= ",SUM(E.NUM_BULTOS) Cajas"
            camposColumnas &= ",SUM(E.CONT_ET) Unidades"
            ' NULLIF turns a zero gross weight into NULL, so that row adds nothing to the sum
            ' instead of a negative tare.
            camposColumnas &= ",SUM(NULLIF(E.PESO_BRUTO,0)-E.TARA) Peso_kg"

            ' This drops the leading comma. The column list is never empty because the four
            ' aggregates are always appended.
            camposColumnas = camposColumnas.Substring(1)

            ' If neither checkbox is ticked, grouping stays empty and the query returns a single
            ' total row with no GROUP BY.
            If camposAgrupacion <> "" Then camposAgrupacion = camposAgrupacion.Substring(1)

            SQL = "SELECT " & camposColumnas
            SQL &= " FROM ELEM_RECEPCION E"
            SQL &= " JOIN Articulos A On A.COD_ARTICULO=E.Cod_Articulo"
            SQL &= " LEFT JOIN TB_PEDIDOS C On C.COD_PEDIDO=e.Cod_Pedido_Venta"
            SQL &= " WHERE E.LineaProduccion=" & _StrP.Db.ToSql(_lineaProd_Real)

            Dias = _StrP.Core.Db.GetValue_int(CoDias.EditValue)
            ' Subtracting an integer from a DATETIME subtracts days. For example, Dias = 7 keeps
            ' rows from midnight seven days before today onward.
            SQL &= " AND E.FECHA_PROD>=CAST(cast(GETDATE() AS DATE) AS DATETIME)-" & Dias.ToString()

            If camposAgrupacion <> "" Then SQL &= " GROUP BY " & camposAgrupacion

            ' The manager is built with the key of the first call. Later calls pass the current
            ' key to RellenaLista instead.
            If _StrGridProduccion Is Nothing Then
                _StrGridProduccion = New XtraGridManager(GridProduccion, _StrP.Db, "ProduccionLinea", SQLDef, "", "", "")
            End If

            If _StrGridProduccion.RellenaLista("ProduccionLinea", SQLDef, SQL, "") Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            SW.Util.MostrarError(ex, "")
            Return False
        End Try
    End Function

    Private Function CerrarFormulario() As Boolean

        Try
            Me.Close()
            Return True
        Catch ex As Exception
            SW.Util.MostrarError(ex, "")
            Return False
        End Try
    End Function

    Private Sub BCerrar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BCerrar.Click
        CerrarFormulario()
    End Sub

    ''' <summary>
    ''' F11 closes the form. Any exception here is swallowed.
    ''' </summary>
    Private Sub FInfoLinea_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        Try

            Select Case e.KeyCode
                Case Keys.F11
                    CerrarFormulario()
            End Select
        Catch ex As Exception

        End Try
    End Sub

    Private Sub BPing_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BPing.Click
        Dim dt As DataTable
        Dim m As SW.FListaMensajes

        Try
            ' Seleccion returns the chosen machine rows. Nothing means no machine is selected.
            dt = _StrGridMaquinas.Seleccion()

            If dt Is Nothing Then
                MsgBox("Seleccione antes las máquinas")
                Exit Sub
            End If

            m = New SW.FListaMensajes

            For Each dr As DataRow In dt.Rows
                Dim maquina As String
                Dim ip As String

                maquina = dr("Maquina").ToString()
                ip = dr("IP").ToString()

                ' A machine without an IP is listed as such and skipped without pinging.
                If ip.Trim = "" Then
                    ' The machine name is padded to 15 characters so the names, IPs and results
                    ' line up as columns in the message list.
                    m.NuevaLinea(Types.Text.AlignLeft(maquina, 15, " "c, False) & " (No tiene dirección IP)", False)
                    Continue For
                End If

                ' Each ping has its own handler, so one failing address is reported in the list
                ' and the remaining machines are still checked.
                Try
                    If My.Computer.Network.Ping(ip) Then
                        m.NuevaLinea(Types.Text.AlignLeft(maquina, 15, " "c, False) & " " & Types.Text.AlignLeft(ip, 15, " "c, False) & " Ping correcto", False)
                    Else
                        m.NuevaLinea(Types.Text.AlignLeft(maquina, 15, " "c, False) & " " & Types.Text.AlignLeft(ip, 15, " "c, False) & " *** NO HAY CONEXION ***", False)
                    End If
                Catch exPing As Exception
                    m.NuevaLinea(Types.Text.AlignLeft(maquina, 15, " "c, False) & " " & Types.Text.AlignLeft(ip, 15, " "c, False) & " *** ERROR: " & exPing.Message, False)
                End Try

            Next
            ' The dialog is shown only after every selected machine has been processed.
            m.ShowDialog()
        Catch ex As Exception
            SW.Util.MostrarError(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' One handler serves both checkboxes, since either change alters the columns and grouping of
    ''' the production query.
    ''' </summary>
    Private Sub ChFecha_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChArticulo.CheckedChanged, ChFecha.CheckedChanged
        RellenarProduccion()
    End Sub

    Private Sub CoDias_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CoDias.SelectedIndexChanged
        RellenarProduccion()
    End Sub

    Private Sub FInfoLinea_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Try
            ' A grid manager can still be Nothing if the form closed early during Load.
            If Not _StrGridMaquinas Is Nothing Then
                _StrGridMaquinas.VaciarLista()
            End If

            If Not _StrGridProduccion Is Nothing Then
                _StrGridProduccion.VaciarLista()
            End If

            ' The form position is saved under "_InfoLinea", together with the Checked value of
            ' both checkboxes. Any error while saving is ignored so the form can still close.
            SW.Form.Posicion.Guardar(Me, "_InfoLinea", True, New System.Windows.Forms.Control() {ChFecha, ChArticulo}, New String() {"Checked", "Checked"}, New Object() {ChFecha.Checked, ChArticulo.Checked})

        Catch ex As Exception

        End Try
    End Sub

End Class

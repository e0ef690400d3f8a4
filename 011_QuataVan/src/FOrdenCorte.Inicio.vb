' Form for a production order that is opened for an existing order code or a new one. The
' constructor stores the context object, the order code and an optional order type. The Load
' handler fills the date functions, the state combo, the saved window position, the zone and shift
' lookups and the grid manager, then calls Rellenar. Rellenar copies the order's row into header
' fields and audit labels, fills the lines, order and times, and clears the change flag.
Partial Public Class FOrdenCorte
    Inherits DevExpress.XtraEditors.XtraForm

#Region "RUTINAS ESTANDAR"

    ''' <summary>
    ''' The optional type only survives when no order code is given, since Rellenar overwrites
    ''' _TipoOrden from the row's TipoOrden for an existing order.
    ''' </summary>
    Public Sub New(ByVal StrP_ As __QuataVan,
                   ByVal ordenProd_ As String,
                   Optional ByVal tipoNuevaOrden_ As String = "")

        InitializeComponent()

        _StrP = StrP_
        _OrdenProd = ordenProd_
        _TipoOrden = tipoNuevaOrden_
    End Sub

    Private Sub FOrdenCorte_Load(sender As Object, e As EventArgs) Handles Me.Load
        Try

            StrDX.ClXtraEditors.ButtonEdit.CargarFuncionesFecha(TFecha)

            ' The state combo starts on Pendiente, so a new order shows that state until Rellenar
            ' places the stored one.
            StrDX.ClXtraEditors.ComboBoxEdit.ComboRellenar(CoEstado, __OrdenesProd.Estados(), False, __OrdenesProd.EstadosOrdenesCorte.Pendiente.ToString, True, False, False)

            SW.Form.Posicion.Recuperar(Me, "_OP", True)

            _StrP.Core.Empresa.ProduccionZonas.WinRellenaCombo(SL_ZonaProd, "{OmitirAnulados}", "{CampoNombre}", False, "", "", False)
            _StrP.Core.Empresa.ProduccionTurnos.WinRellenaCombo(SL_TurnoProd, "{OmitirAnulados}", "{CampoNombre}", False, "", "", False)

            _strGridOTs = New StrDX.XtraGridManager(GridOTs, _StrP.dbE, "OP_OTs", "Defecto", "")

            ' Runs after the combos are filled, so setting EditValue and calling Situar from the
            ' row can find matching entries.
            Rellenar()

        Catch ex As Exception
            SW.Util.MostrarError(ex, "")
        End Try
    End Sub

    Private Function Rellenar() As Boolean
        Try
            ColocaNumeroOrdenProduccion()

            ' An empty code is a new order: only the number is placed and the header keeps its
            ' defaults.
            If _OrdenProd <> "" Then

                Dim Ro As DataRow = _StrP.OrdenesProd.DataRow(_OrdenProd)

                ' Exit Function here returns False and leaves _hayCambios unchanged.
                If Ro Is Nothing Then
                    MsgBox("Orden no encontrada:" & _OrdenProd)
                    Exit Function
                End If

                TNombre.Text = Ro("Nombre").ToString

                SL_ZonaProd.EditValue = Ro("ZonaProd").ToString
                SL_TurnoProd.EditValue = Ro("TurnoProd").ToString

                ' Dates show only when the value parses. "d" gives a short date, and "G" on the
                ' audit fields adds the time.
                If IsDate(Ro("Fecha")) Then
                    TFecha.Text = Format(CDate(Ro("Fecha")), "d")
                End If

                _TipoOrden = Ro("TipoOrden").ToString

                StrDX.ClXtraEditors.ComboBoxEdit.Situar(CoEstado, Ro("Estado").ToString)

                If IsDate(Ro("FechaCrea")) Then
                    LFechaCrea.Text = Format(CDate(Ro("FechaCrea")), "G")
                    LLFechaCrea.Visible = True
                Else
                    LFechaCrea.Text = ""
                    LLFechaCrea.Visible = False
                End If

                Dim sUsuarioCrea As String = SL.Datos.A_Texto(Ro("UsuarioCrea"))

                ' The caption label is hidden when the user value is empty, so only filled audit
                ' pairs appear.
                LLUsuarioCrea.Visible = (sUsuarioCrea <> "")
                LUsuarioCrea.Text = sUsuarioCrea

                If IsDate(Ro("FechaModifica")) Then
                    LFechaModifica.Text = Format(CDate(Ro("FechaModifica")), "G")
                    LLfechaModifica.Visible = True
                Else
                    LFechaModifica.Text = ""
                    LLfechaModifica.Visible = False
                End If

                Dim sUsuarioModifica As String = SL.Datos.A_Texto(Ro("UsuarioModifica"))

                LLUsuarioModifica.Visible = (sUsuarioModifica <> "")
                LUsuarioModifica.Text = sUsuarioModifica

                If IsDate(Ro("FechaAnulacion")) Then
                    LFechaAnulacion.Text = Format(CDate(Ro("FechaAnulacion")), "G")
                    LLFechaAnulacion.Visible = True
                Else
                    LFechaAnulacion.Text = ""
                    LLFechaAnulacion.Visible = False
                End If

                Dim sUsuarioAnulacion As String = SL.Datos.A_Texto(Ro("UsuarioAnulacion"))

                LLUsuarioAnulacion.Visible = (sUsuarioAnulacion <> "")
                LUsuarioAnulacion.Text = sUsuarioAnulacion

                ' These three run only for an existing order, after the header is set.
                RellenarLineas()
                RellenarOrden()
                RellenarTiempos()

            End If

            ' The flag ends False after every successful run, whether or not an order was loaded.
            _hayCambios = False

            Return True

        Catch ex As Exception
            SW.Util.MostrarError(ex, "")
            Return False
        End Try
    End Function


#End Region

End Class

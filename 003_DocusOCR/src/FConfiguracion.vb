' Edits the program's settings and saves them as a YAML file. On load the fields are filled from
' the shared _d object, and the buttons fetch the server GUID from the ERP database and the
' licence details from the licence service. On accept the form checks those values, shows the
' licence contract if needed, writes the YAML and closes with OK. _nxe can be built here on first
' use and is then reused. _contratoMostrado records whether the contract has already been shown
' during this form's lifetime.
Imports VALRITO

Public Class FConfiguracion

    '#################################################################################
    '
    '   Esta clase muestra la configuración del programa
    '
    '   Proyecto: Docus.OCR
    '         
    '#################################################################################

    Private ReadOnly _d As __StrDocus

#Region "Propiedades"

    ''' <summary>
    ''' Connection object, either passed in or built on first use in ObtenerSqlServerGuid. Once set
    ''' it is reused, so later edits to the user, password or company fields do not rebuild it.
    ''' </summary>
    Dim _nxe As StrA3.__NE

    Public Property NXE As StrA3.__NE
        Get
            Return _nxe
        End Get
        Set(value As StrA3.__NE)
            _nxe = value
        End Set
    End Property

#End Region
    ''' <summary>
    ''' Starts False for each form instance and is set only by MostrarContrato, whether from the
    ''' toolbar or from accept.
    ''' </summary>
    Dim _contratoMostrado As Boolean

#Region "Constructor"
    ''' <summary>
    ''' Inicializar el nuevo formulario
    ''' </summary>
    ''' <param name="d_"></param>
    Public Sub New(ByVal d_ As __StrDocus, ByVal nxe As StrA3.__NE)

        ' Llamada necesaria para el diseñador.
        InitializeComponent()

        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().
        _d = d_
        _nxe = nxe
    End Sub
#End Region

#Region "Ejecutar acciones"

    Private Sub TSB_Aceptar_Click(sender As Object, e As EventArgs) Handles TSB_Aceptar.Click
        PulsarAceptar()
    End Sub

    ''' <summary>
    ''' Aceptar
    ''' </summary>
    ''' <returns></returns>
    Private Function PulsarAceptar() As Boolean
        Try

            ' If the GUID is empty it is fetched automatically. If that connection fails, the
            ' error is shown as an alert, the field stays empty, and the next check stops the
            ' save.
            If String.IsNullOrWhiteSpace(TextEditSqlServerGuid.Text) Then ObtenerSqlServerGuid()

            If String.IsNullOrWhiteSpace(TextEditSqlServerGuid.Text) Then
                MsgBox("Es necesario obtener el Sql Server Guid del servidor")
                Return False
            End If

            If String.IsNullOrWhiteSpace(TextBoxUlidLicencia.Text) Then
                MsgBox("El ULID de la licencia no puede estar vacío")
                Return False
            End If

            ' The comparison ignores case. The licensed GUID field is filled only by
            ' BGetLicenceInfo, so if licence info was never fetched the two differ and the support
            ' key is asked for. Cancelling or a wrong key returns without saving.
            If Not TextEditSqlServerGuid.Text.ToUpper = TextEditSqlServerGuidLicenced.Text.ToUpper Then
                Dim txt1 As String = "El servidor licenciado no coincide con el servodor actual"
                Dim clave As String = DxFW.Dialogs.Helper.ShowInputBox(txt1, "Clave Zentrix", "", "***", False, DxFW.Dialogs.InputDialogType.Password)
                If clave <> "<CLAVE_SOPORTE>" Then
                    Return False
                End If
            End If

            'Si no se ha mostrado el contrato: mostrarlo
            If _contratoMostrado = False Then
                ' The contract is shown automatically before the first save, and later accepts in
                ' the same form skip it.
                MostrarContrato()
            End If

            ' The form closes only when the file was written. Otherwise it stays open with the
            ' user's edits so the user can try again.
            Dim res = GrabarSettingsYaml()

            If res Then
                Me.DialogResult = DialogResult.OK
                Me.Close()
            End If

        Catch ex As Exception
            SW.Util.MostrarError(ex, "")
        End Try

    End Function

    ''' <summary>
    ''' Grabar los parámetros de conexión en archivos yaml
    ''' </summary>
    Public Function GrabarSettingsYaml() As Boolean
        Try

            ' Writes one key per line with CRLF endings. Checkbox values are written through
            ' Boolean formatting, so a ticked ChContable gives "a3Erp_OnlyAccounting: True". Only
            ' the password is encrypted; the other values are written as typed, and IntroDelay is
            ' not checked to be numeric.
            Dim contenido = $"---{vbCrLf}" _
                            & $"LicenceULID: {TextBoxUlidLicencia.Text}{vbCrLf}" _
                            & $"a3Erp_User: {TUsuario.Text}{vbCrLf}" _
                            & $"a3Erp_Password: {Types.Text.Encrypt(TPassword.Text, 0)}{vbCrLf}" _
                            & $"a3Erp_ForceLogin: {ChSolicitarPassword.Checked}{vbCrLf}" _
                            & $"a3Erp_Company: {TEmpresa.Text}{vbCrLf}" _
                            & $"a3Erp_OnlyAccounting: {ChContable.Checked}{vbCrLf}" _
                            & $"a3Erp_UseSerialNumbers: {ChUsarNumerosSerie.Checked}{vbCrLf}" _
                            & $"a3Erp_DefaultArticleColumn: {TArtDefecto.Text}{vbCrLf}" _
                            & $"a3Erp_SuppliersUseFirstRefArticle: {ChReferenciaProveedor.Checked}{vbCrLf}" _
                            & $"a3Erp_NewAccountingAccountsPrefix: {TPrefijoNuevasCuentasContables.Text}{vbCrLf}" _
                            & $"IntroDelay: {TMilisegundos.Text}{vbCrLf}"

            ' Replaces the whole file at the configured path each time.
            IO.File.WriteAllText(_d.ArchivoSetupYaml, contenido)
            Return True
        Catch ex As Exception
            ' On failure, the alert's result is returned instead of True.
            Return DxFW.Alerts.Show(ex)
        End Try

    End Function


    ''' <summary>
    ''' Cancelar
    ''' </summary>
    ''' <returns></returns>
    Private Function PulsarCancelar() As Boolean
        Try
            Me.DialogResult = DialogResult.Cancel
            Me.Close()
        Catch ex As Exception
            SW.Util.MostrarError(ex, "")
        End Try

    End Function


#End Region

    Private Sub FConfiguracion_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        Try
            ' F3 works like the accept button and Escape like the cancel button.
            Select Case e.KeyCode

                Case Keys.F3
                    PulsarAceptar()

                Case Keys.Escape
                    PulsarCancelar()

            End Select

        Catch ex As Exception
            SW.Util.MostrarError(ex, "")
        End Try
    End Sub

    Private Sub FConfiguracion_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try

            ' The password field gets the value exactly as _d holds it; GrabarSettingsYaml
            ' encrypts it again when saving.
            TextBoxUlidLicencia.Text = _d.LicenceULID


            TEmpresa.Text = _d.A3Erp_Company
            TUsuario.Text = _d.A3Erp_User
            TPassword.Text = _d.A3Erp_Password


            ChContable.Checked = _d.A3Erp_OnlyAccounting
            TArtDefecto.Text = _d.A3Erp_DefaultArticleColumn
            TMilisegundos.Text = _d.IntroDelay.ToString

            ChReferenciaProveedor.Checked = _d.A3Erp_SuppliersUseFirstRefArticle

            ChSolicitarPassword.Checked = _d.A3Erp_ForceLogin

            ChUsarNumerosSerie.Checked = _d.A3Erp_UseSerialNumbers

            TPrefijoNuevasCuentasContables.Text = _d.A3Erp_NewAccountingAccountsPrefix

        Catch ex As Exception
            SW.Util.MostrarError(ex, "")
        End Try
    End Sub

    Private Sub TSB_Cancelar_Click(sender As Object, e As EventArgs) Handles TSB_Cancelar.Click
        PulsarCancelar()
    End Sub


    Private Sub ChSolicitarPassword_CheckedChanged(sender As Object, e As EventArgs) Handles ChSolicitarPassword.CheckedChanged
        ' While forced login is ticked the password box is locked, but its text is still saved.
        ' Setting Checked in Load raises this handler when the value changes, so the box's state
        ' follows the loaded setting.
        TPassword.Enabled = Not ChSolicitarPassword.Checked
    End Sub

    Private Sub TSB_VerContrato_Click(sender As Object, e As EventArgs) Handles TSB_VerContrato.Click
        MostrarContrato()
    End Sub

    Private Function MostrarContrato() As Boolean
        __StrDocus.MostrarContratoLicencia()
        _contratoMostrado = True
        Return True
    End Function


    Private Sub BObtenerSqlServerGuid_Click(sender As Object, e As EventArgs) Handles BObtenerSqlServerGuid.Click
        ObtenerSqlServerGuid()
    End Sub

    Private Function ObtenerSqlServerGuid() As Boolean
        Try
            ' Refresh repaints the form so the label appears before the connection call blocks the
            ' UI thread.
            LConectandoA3.Visible = True
            Me.Refresh() 'Actualizar pantalla

            If _nxe Is Nothing Then
                ' The connection is built from the current user, password, company and
                ' accounting-only fields, with fixed empty or False values for the remaining
                ' arguments.
                _nxe = New StrA3.__NE(TUsuario.Text, TPassword.Text, False, TEmpresa.Text, ChContable.Checked, "", False, False)
            End If

            ' Whether this succeeds or fails, Finally hides the label again.
            TextEditSqlServerGuid.Text = _nxe.DbEmpresa.SqlServer_ServiceBrokerGuid()

        Catch ex As Exception
            DxFW.Alerts.Show(ex)
        Finally
            LConectandoA3.Visible = False
        End Try
    End Function

    ''' <summary>
    ''' Obtener una nueva clave de licencia
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub SimpleButtonGenerarLicencia_Click(sender As Object, e As EventArgs) Handles SimpleButtonGenerarLicencia.Click
        Try

            ' The licence generator dialog is disposed on close and returns nothing to this form,
            ' so the new ULID has to be typed into the ULID field by hand.
            Using frmSatty = New Satty.FrmSatty()
                frmSatty.ShowDialog()
            End Using

        Catch ex As Exception
            DxFW.Alerts.Show(ex)
        End Try
    End Sub

    Private Async Sub BGetLicenceInfo_Click(sender As Object, e As EventArgs) Handles BGetLicenceInfo.Click
        Try

            ' Awaiting keeps the UI responsive during the lookup. AppLicence is read only after
            ' the call reports success.
            Dim res = Await _d.SattyLicence.SetAppLicenceAsync(TextBoxUlidLicencia.Text)

            If res Then
                Dim appLicence = _d.SattyLicence.AppLicence

                Dim tenant = appLicence.TenantOrg
                ' A missing tenant marks only the CIF field, and the name field keeps whatever an
                ' earlier lookup put there. A missing end user likewise clears only the CIF.
                If tenant Is Nothing Then
                    TextEditTenantCif.Text = "#Not found#"
                Else
                    TextEditTenantCif.Text = tenant.VatID
                    TextEditTenantName.Text = tenant.Name
                End If

                Dim endUser = appLicence.EndUserOrg
                If endUser Is Nothing Then
                    TextEditEndUserCif.Text = ""
                Else
                    TextEditEndUserCif.Text = endUser.VatID
                    TextEditEndUserName.Text = endUser.Name
                End If

                ' PulsarAceptar compares this value with the server GUID before saving.
                TextEditSqlServerGuidLicenced.Text = appLicence.SqlServerGuidLicenced.ToString

                If appLicence.LicencedProduct Is Nothing Then
                    TextEditProductCode.Text = "#Not found#"
                Else
                    TextEditProductCode.Text = appLicence.LicencedProduct.SKU
                End If

            Else
                ' A failed lookup shows a bottom-right alert for 7000 ms and leaves every field
                ' unchanged.
                DxFW.Alerts.Show("", "No se ha podido obtener la información de la licencia. Revise que el ULID es correcto y que tiene conexión a internet.", "", Nothing, Nothing, 7000, DevExpress.XtraBars.Alerter.AlertFormLocation.BottomRight, False, Nothing)
            End If
        Catch ex As Exception
            DxFW.Alerts.Show(ex)
        End Try

    End Sub
End Class

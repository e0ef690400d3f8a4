Imports System.IO

''' <summary>FConfiguracion, opened from FrmMain's setup button: the settings of Docus.yaml, the server check, the licence lookup.</summary>
Public Class ConfiguracionTests

    Private Shared ReadOnly Archivo As String = Path.Combine(Carpeta, "Docus.yaml")
    Private Const Ulid As String = "01JD0C05CR000000000000TEST"

    <Fact>
    Public Sub LoadsTheSettingsAndSavesThemBackWithTheEncryptedPassword()
        Configurar()
        Dim f = Principal()
        Try
            Dim leido As String() = Nothing
            Dim contrato As String = Nothing
            Dim passwordActivo = True
            ' Both answers are set up before Pulsar opens the setup, because the windows they
            ' handle appear while it runs; the licence contract's first text box is kept and then
            ' accepted.
            Responder(Of Form)(Sub(c)
                                   contrato = c.Controls.OfType(Of TextBox)().First().Text
                                   c.AcceptButton.PerformClick()
                               End Sub, Function(c) c.Text = "Contrato de licencia de DocusOCR")
            Responder(Of FConfiguracion)(Sub(c)
                                             leido = {c.TUsuario.Text, c.TPassword.Text, c.TEmpresa.Text, c.TMilisegundos.Text, c.TArtDefecto.Text}
                                             c.TEmpresa.Text = "PRUEBAS"
                                             c.TMilisegundos.Text = "400"
                                             c.ChSolicitarPassword.Checked = True
                                             passwordActivo = c.TPassword.Enabled
                                             c.TextBoxUlidLicencia.Text = Ulid
                                             c.BObtenerSqlServerGuid.PerformClick()
                                             ' What the licence lookup gives for a licence of this server.
                                             c.TextEditSqlServerGuidLicenced.Text = c.TextEditSqlServerGuid.Text
                                             c.TSB_Aceptar.PerformClick()
                                         End Sub)
            Pulsar(f, "BBI_Setup")
            ' The values first read into the window are those of the setup Configurar gives,
            ' before any of them are changed.
            Assert.Equal({"ADMIN", "admin", "DEMO", "250", "PARAM1"}, leido)
            ' The password box stays disabled even after ChSolicitarPassword is ticked.
            Assert.False(passwordActivo)
            Assert.StartsWith("CONTRATO DE LICENCIA", contrato)
            Dim yaml = File.ReadAllLines(Archivo)
            Assert.Contains("a3Erp_Company: PRUEBAS", yaml)
            Assert.Contains("a3Erp_ForceLogin: True", yaml)
            ' The saved file must not hold the password in plain text, although the settings
            ' loaded back from it give "admin", so it is stored encrypted and read back decrypted.
            Assert.DoesNotContain("a3Erp_Password: admin", yaml)

            ' The lookup of the test ULID is refused with a 404, so SattyLicence stays Nothing
            ' while the other settings are still saved.
            Dim rechazo = Mensaje()
            Dim d = Ajustes()
            Assert.Equal("Error creando licencia para Docus: Satty API error (404): {""Message"":""Licencia no encontrada""}", Esperar(rechazo))
            Assert.Equal({"ADMIN", "admin", "PRUEBAS", "400", Ulid}, {d.A3Erp_User, d.A3Erp_Password, d.A3Erp_Company, CStr(d.IntroDelay), d.LicenceULID})
            Assert.True(d.A3Erp_ForceLogin)
            Assert.Null(d.SattyLicence)
        Finally
            ' The main window is closed in Finally, so it is closed even when an assertion fails
            ' and the next test does not find it still open.
            Cerrar(f)
        End Try
    End Sub

    <Fact>
    Public Sub AnotherServerWithoutTheSupportKeyKeepsTheSettingsUnsaved()
        Configurar()
        ' The file's text before the setup opens is kept, so the end of the test can show that
        ' nothing was written.
        Dim antes = File.ReadAllText(Archivo)
        Dim f = Principal()
        Try
            Dim abierta = False
            Responder(Of Form)(Sub(k)
                                   ' The server-mismatch dialog is answered with a key that is not
                                   ' the support key.
                                   k.Controls.OfType(Of TextBox)().First().Text = "1234"
                                   k.AcceptButton.PerformClick()
                               End Sub, Function(k) k.Text.StartsWith("El servidor licenciado no coincide"))
            Responder(Of FConfiguracion)(Sub(c)
                                             c.TextBoxUlidLicencia.Text = Ulid
                                             c.TSB_Aceptar.PerformClick()
                                             ' Checked right after Aceptar: the window must still
                                             ' be open with the server GUID filled in, and Cancel
                                             ' then closes it without saving.
                                             abierta = c.Visible AndAlso c.TextEditSqlServerGuid.Text <> ""
                                             c.TSB_Cancelar.PerformClick()
                                         End Sub)
            Pulsar(f, "BBI_Setup")
            Assert.True(abierta)
            Assert.Equal(antes, File.ReadAllText(Archivo))
        Finally
            Cerrar(f)
        End Try
    End Sub

    <Fact>
    Public Sub TheInformationOfARefusedLicenceIsNotShown()
        Configurar()
        Dim f = Principal()
        Try
            Dim empresa As String = Nothing
            Responder(Of FConfiguracion)(Sub(c)
                                             c.TextBoxUlidLicencia.Text = Ulid
                                             c.BGetLicenceInfo.PerformClick()
                                             ' The lookup's Error window may appear later, so
                                             ' events are pumped for up to 10 seconds, stopping as
                                             ' soon as a form titled "Error" is open.
                                             Dim fin = Date.Now.AddSeconds(10)
                                             While Not Application.OpenForms.Cast(Of Form)().Any(Function(a) a.Text = "Error") AndAlso Date.Now < fin
                                                 Application.DoEvents()
                                             End While
                                             ' A refused licence must leave the tenant's CIF
                                             ' empty.
                                             empresa = c.TextEditTenantCif.Text
                                             c.TSB_Cancelar.PerformClick()
                                         End Sub)
            Pulsar(f, "BBI_Setup")
            Assert.NotNull(Alerta("Licencia no encontrada"))
            Assert.Equal("", empresa)
        Finally
            Cerrar(f)
        End Try
    End Sub

End Class

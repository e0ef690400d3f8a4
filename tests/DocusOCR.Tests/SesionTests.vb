Imports DevExpress.XtraEditors.Repository

''' <summary>FrmMain's session with a3ERP: the login with the settings, the company switch, reconnecting, the report.</summary>
Public Class SesionTests

    <Fact>
    Public Sub LogsInWithTheSettingsAndSwitchesCompany()
        Configurar()
        Dim f = Principal()
        Try
            ' The window title ends with " - " followed by the active company.
            Assert.EndsWith(" - DEMO", Run(Function() f.Text))
            Assert.Equal("ADMIN", Run(Function() f.TUsuario.EditValue))
            ' The company list is the ComboBox editor's items, in the order the ERP lists them for
            ' the user.
            Assert.Equal({"DEMO", "PRUEBAS"}, Run(Function() CType(f.CoEmpresa.Edit, RepositoryItemComboBox).Items.Cast(Of String)().ToArray()))
            Assert.Equal("A3DEMO", Run(Function() f.NXE.DbEmpresa.Database))

            ' Setting the value switches the company. The title, the database ("A3" plus the
            ' company) and BBaseDatos all follow it.
            Run(Sub() f.CoEmpresa.EditValue = "PRUEBAS")
            Assert.EndsWith(" - PRUEBAS", Run(Function() f.Text))
            Assert.Equal("A3PRUEBAS", Run(Function() f.NXE.DbEmpresa.Database))
            Assert.Equal("A3PRUEBAS", Run(Function() f.BBaseDatos.EditValue))
        Finally
            Cerrar(f)
        End Try
    End Sub

    <Fact>
    Public Sub ReconnectsAndReportsTheConnection()
        Configurar()
        Dim f = Principal()
        Try
            ' Alerta scans the labels of every open form for up to 10 s and gives Nothing when no
            ' label contains the text.
            Pulsar(f, "BBI_ReconectarNax")
            Assert.NotNull(Alerta("Conectado a DEMO"))

            ' The report box is armed before the click that shows it.
            Dim informe = Mensaje()
            Pulsar(f, "BSI_Nax")
            Dim texto = Esperar(informe)
            Assert.StartsWith("Conectado a la empresa DEMO", texto)
            Assert.Contains("BaseDatos sistema: A3ERP$SISTEMA", texto)
            Assert.Contains("BaseDatosEmpresa: A3DEMO", texto)
            Assert.Contains("Usuario: ADMIN", texto)
            Assert.Contains("Cnx Empresa: Data Source=" & ServidorSql & ";Initial Catalog=A3DEMO", texto)
        Finally
            Cerrar(f)
        End Try
    End Sub

    <Fact>
    Public Sub PicksTheCompanyFromTheUsersList()
        Configurar()
        Dim f = Principal()
        Try
            Dim lista As String() = Nothing
            Responder(Of Form)(Sub(l)
                                   Dim empresas = l.Controls.OfType(Of ListBox)().First()
                                   ' The offered companies are captured before the selection
                                   ' changes.
                                   lista = empresas.Items.Cast(Of String)().ToArray()
                                   empresas.SelectedItem = "PRUEBAS"
                                   l.AcceptButton.PerformClick()
                               End Sub, Function(l) l.Text = "Seleccione la empresa")
            Pulsar(f, "BBI_SeleccionarEmpresa")
            Assert.Equal({"DEMO", "PRUEBAS"}, lista)
            Assert.EndsWith(" - PRUEBAS", Run(Function() f.Text))
        Finally
            Cerrar(f)
        End Try
    End Sub

    <Fact>
    Public Sub ChangingTheUserAsksForThePasswordOnce()
        Configurar()
        Dim f = Principal()
        Try
            Dim pedido = False
            ' With no filter, this acts on the first new FrmSimpleLogin. Its last masked text box
            ' gets the default password that Configurar wrote.
            Responder(Of DxFW.Dialogs.FrmSimpleLogin)(Sub(l)
                                                          pedido = True
                                                          l.Controls.OfType(Of TextBox)().Last(Function(t) t.PasswordChar = "*"c).Text = "admin"
                                                          l.AcceptButton.PerformClick()
                                                      End Sub)
            Run(Sub() f.TUsuario.PerformClick())
            Assert.True(pedido)
            Assert.NotNull(Alerta("Conectado a DEMO"))
            ' After a good login the session stops asking for the password, which is why it is
            ' asked for only once.
            Assert.False(Run(Function() f.NXE.SolicitarPassword))
        Finally
            Cerrar(f)
        End Try
    End Sub

    <Fact>
    Public Sub ClosingTheWindowEndsTheSession()
        Configurar()
        Dim f = Principal()
        ' The ERP object is captured first, because closing the window sets f.NXE to Nothing.
        Dim erp = Run(Function() f.NXE.StrNax.StrActiveX)
        Cerrar(f)
        Assert.Null(Run(Function() f.NXE))
        ' Ending the session leaves the link with no active company.
        Assert.Equal("", Run(Function() erp.Enlace.EmpresaActiva))
    End Sub

    <Fact>
    Public Sub AWrongErpPasswordIsReported()
        Configurar(password:="mal")
        ' Armed before Principal, because the login error box shows during ConectarTodo.
        Dim aviso = Mensaje()
        Dim f = Principal()
        Try
            Assert.Contains("a3ERP: Login incorrecto de: ADMIN", Esperar(aviso))
            ' A failed login leaves no session on the window.
            Assert.Null(Run(Function() f.NXE))
        Finally
            Cerrar(f)
        End Try
    End Sub

End Class

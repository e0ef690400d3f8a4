Imports DevExpress.XtraEditors.Repository

''' <summary>FrmMain's session with a3ERP: the login of the settings, the company switch, reconnecting, the report.</summary>
Public Class SesionTests

    <Fact>
    Public Sub LogsInWithTheSettingsAndSwitchesCompany()
        Configurar()
        Dim f = Principal()
        Try
            Assert.EndsWith(" - DEMO", Run(Function() f.Text))
            Assert.Equal("ADMIN", Run(Function() f.TUsuario.EditValue))
            Assert.Equal({"DEMO", "PRUEBAS"}, Run(Function() CType(f.CoEmpresa.Edit, RepositoryItemComboBox).Items.Cast(Of String)().ToArray()))
            Assert.Equal("A3DEMO", Run(Function() f.NXE.DbEmpresa.Database))

            Run(Sub() f.CoEmpresa.EditValue = "PRUEBAS")
            Assert.EndsWith(" - PRUEBAS", Run(Function() f.Text))
            Assert.Equal("A3PRUEBAS", Run(Function() f.NXE.DbEmpresa.Database))
            Run(Sub() f.Refresh())
            Threading.Thread.Sleep(500)
            Process.Start("import", "-window root /tmp/d3/main.png").WaitForExit()
            Console.WriteLine(Run(Function() String.Join(vbLf, f.RibbonStatusBar.Items.Cast(Of ToolStripItem)().Select(Function(i) $"{i.GetType().Name} '{i.Text}' vis={i.Visible} avail={i.Available} w={i.Width} b={i.Bounds} enabled={i.Enabled}"))))
        Finally
            Cerrar(f)
        End Try
    End Sub

End Class

Imports System.IO

''' <summary>
''' DocusOCR's start (FrmMain's Load) as the program runs it, in a process of its own (the helper Arranque): it ends the
''' process at the licence gate.
''' </summary>
Public Class ArranqueTests

    ''' <summary>Runs the start with that setup file; what it showed, one line a window.</summary>
    Private Shared Function Arrancar(ParamArray setup As String()) As String()
        ' The helper's build output is reached from Ui.Carpeta two folders up, and the setup lines
        ' are written as Docus.yaml beside Arranque.exe, replacing any earlier file, so each run
        ' starts from exactly the lines given.
        Dim carpeta = Path.GetFullPath(Path.Combine(Ui.Carpeta, "..", "..", "Arranque", "bin", "Release"))
        File.WriteAllLines(Path.Combine(carpeta, "Docus.yaml"), setup)
        ' Arranque.exe runs under mono with its path quoted so a folder with spaces still works;
        ' standard output is redirected because the helper writes one line there for each window
        ' DocusOCR shows.
        Dim info As New ProcessStartInfo("mono", """" & Path.Combine(carpeta, "Arranque.exe") & """") With {
            .UseShellExecute = False, .RedirectStandardOutput = True, .WorkingDirectory = carpeta}
        info.EnvironmentVariables("A3ERP_SQL_SERVER") = ServidorSql
        Using p = Process.Start(info)
            ' Reading starts before the wait so that a full output pipe cannot stop the child from
            ' exiting; the lines are split on LF and trimmed, which drops CR and blank lines.
            Dim salida = p.StandardOutput.ReadToEndAsync()
            ' If the process has not ended after 90 seconds, the test fails.
            Assert.True(p.WaitForExit(90000), "DocusOCR no terminó")
            Return salida.Result.Split({vbLf}, StringSplitOptions.RemoveEmptyEntries).Select(Function(l) l.Trim()).ToArray()
        End Using
    End Function

    Private Shared ReadOnly Password As String = "a3Erp_Password: " & VALRITO.Types.Text.Encrypt("admin", 0)

    <Fact>
    Public Sub TheStartLogsInAndEndsAtTheLicenceGateWhenTheLicenceIsRefused()
        Dim salida = Arrancar("LicenceULID: 01JD0C05CR000000000000TEST", "a3Erp_User: ADMIN", Password, "a3Erp_Company: DEMO")
        ' The licence error must be the very last line, so nothing is shown after the gate, and
        ' its text after " | " (the main window's title) must end with the company.
        Dim gate = Array.FindIndex(salida, Function(l) l.StartsWith("Mensaje: Error comprobando licencia 01JD0C05CR000000000000TEST"))
        Assert.True(gate >= 0, String.Join(vbLf, salida))
        Assert.True(salida(gate).EndsWith(" - DEMO"), String.Join(vbLf, salida))
        Assert.Equal(gate, salida.Length - 1)
    End Sub

    <Fact>
    Public Sub ACompanyThatCantBeOpenedLeavesTheWindowDisconnected()
        Dim salida = Arrancar("LicenceULID: 01JD0C05CR000000000000TEST", "a3Erp_User: ADMIN", Password, "a3Erp_Company: NOEXISTE")
        Assert.Contains(salida, Function(l) l.StartsWith("Mensaje: No se ha podido conectar a la empresa NOEXISTE"))
        ' With a company that cannot be opened, the last line's main window title ends with the
        ' setup hint.
        Assert.EndsWith(" - (Revise configuración)", salida.Last())
    End Sub

    <Fact>
    Public Sub WithNoErpUserTheStartOpensTheSetupFirst()
        Dim salida = Arrancar("LicenceULID: ", "a3Erp_User: ", "a3Erp_Company: DEMO")
        Assert.True(salida.Any(), "DocusOCR no mostró nada")
        Dim setup = Array.IndexOf(salida, "Ventana: Configuración de Docus OCR")
        ' The setup window must be listed before the licence error.
        Assert.True(setup >= 0 AndAlso setup < Array.FindIndex(salida, Function(l) l.StartsWith("Mensaje: Error comprobando licencia")), String.Join(vbLf, salida))
    End Sub

End Class

Imports System.IO
Imports DocumentFormat.OpenXml
Imports DocumentFormat.OpenXml.Packaging
Imports DocumentFormat.OpenXml.Spreadsheet

''' <summary>FrmMain's other buttons: about, help, contract, licence panel, report designer, Excelerator, helper programs, version.</summary>
Public Class UtilidadesTests

    <Fact>
    Public Sub TheAboutBoxAndTheContractShow()
        Configurar()
        Dim f = Principal()
        Try
            Dim acerca As String = Nothing
            ' There is no title filter, so the first new SplashScreenOCR is taken. Closing it lets
            ' the click's Invoke return.
            Responder(Of SplashScreenOCR)(Sub(s)
                                              acerca = s.Text & " " & s.LInfo.Text
                                              s.Close()
                                          End Sub)
            Pulsar(f, "BBI_AcercaDe")
            Assert.StartsWith("Acerca de DocusOCR Documentos de compra en a3ERP", acerca)

            Dim contrato As String = Nothing
            Responder(Of Form)(Sub(c)
                                   contrato = c.Controls.OfType(Of TextBox)().First().Text
                                   c.AcceptButton.PerformClick()
                               End Sub, Function(c) c.Text = "Contrato de licencia de DocusOCR")
            Pulsar(f, "BBI_Contrato")
            ' The dialog shows ContratoLicencia.txt from the program folder verbatim.
            Assert.Equal(File.ReadAllText(Path.Combine(Carpeta, "ContratoLicencia.txt")), contrato)
        Finally
            Cerrar(f)
        End Try
    End Sub

    <Fact>
    Public Sub HelpAndHelperProgramsThatAreNotThereSayWhereTheyWereLookedFor()
        Configurar()
        Dim f = Principal()
        Try
            ' Mensajes(2) answers each message box with OK as it shows, and completes once two
            ' texts are collected.
            Dim avisos = Mensajes(2)
            Pulsar(f, "BBI_Ayuda")
            Pulsar(f, "BBI_Square")
            ' Both helpers look in the program's own folder, and each reports a missing file with
            ' its own wording.
            Dim carpeta = My.Application.Info.DirectoryPath
            Assert.Equal({"Archivo no encontrado:" & vbCrLf & carpeta & "\DocusOCR.pdf", "No encontrado " & carpeta & "\StrSquare.exe"}, Esperar(avisos))
        Finally
            Cerrar(f)
        End Try
    End Sub

    <Fact>
    Public Sub TheHelperProgramsStartFromTheRibbonAndFromTheOfficePanel()
        Configurar()
        Dim programa = Path.Combine(Carpeta, "StrText.exe"), lanzado = Path.Combine(Carpeta, "StrText.lanzado")
        ' A shell script that touches a marker file stands in the helper's place, so this test
        ' needs sh and chmod. The old marker is deleted first, so its presence proves a launch.
        File.WriteAllText(programa, "#!/bin/sh" & vbLf & "touch """ & lanzado & """" & vbLf)
        Process.Start("chmod", "+x """ & programa & """").WaitForExit()
        File.Delete(lanzado)
        Dim f = Principal()
        Try
            Pulsar(f, "BBI_StrText")
            ' The program starts on its own process, so the test waits up to 10 s. Hasta never
            ' fails by itself, hence the assert after it.
            Hasta(Function() File.Exists(lanzado))
            Assert.True(File.Exists(lanzado))

            ' The marker is deleted again so that the second launch is proved on its own.
            File.Delete(lanzado)
            Dim botones As String() = Nothing
            Responder(Of Form)(Sub(p)
                                   ' The buttons sit in the panel's first child control, not on
                                   ' the form itself.
                                   Dim b = p.Controls(0).Controls.OfType(Of Button)()
                                   botones = b.Select(Function(x) x.Text).ToArray()
                                   b.First().PerformClick()
                               End Sub, Function(p) p.Text = "Str Office")
            Pulsar(f, "BBI_StrOffice")
            Assert.Equal({"StrText"}, botones)
            Hasta(Function() File.Exists(lanzado))
            Assert.True(File.Exists(lanzado))
        Finally
            Cerrar(f)
            ' The script is removed after the window closes, so later tests do not find it.
            File.Delete(programa)
        End Try
    End Sub

    <Fact>
    Public Sub TheLicencePanelLogsInAndShowsTheLicences()
        Configurar()
        Dim f = Principal()
        Try
            Dim licencias As Form = Nothing
            ' Two responders are armed before the click: this one for the login dialog titled
            ' SATTY, the next for FrmLicences matched by type name.
            Responder(Of DxFW.Dialogs.FrmSimpleLogin)(Sub(l)
                                                          Dim t = l.Controls.OfType(Of TextBox)().ToArray()
                                                          t.First(Function(x) x.PasswordChar <> "*"c).Text = "admin@tenant.example"
                                                          t.First(Function(x) x.PasswordChar = "*"c).Text = "admin"
                                                          l.AcceptButton.PerformClick()
                                                      End Sub, Function(l) l.Text = "SATTY")
            Responder(Of Form)(Sub(l)
                                   licencias = l
                                   ' Closing the licence list lets the click's Invoke return.
                                   l.Close()
                               End Sub, Function(l) l.GetType().Name = "FrmLicences")
            Pulsar(f, "BBI_SattyAdminPanel")
            Assert.NotNull(licencias)
        Finally
            Cerrar(f)
        End Try
    End Sub

    <Fact>
    Public Sub TheReportDesignerAndExceleratorOpen()
        Configurar()
        Dim f = Principal()
        Try
            Pulsar(f, "BBI_ReportDesigner")
            ' This only checks that the designer opens under this title; it is closed at once.
            Run(Sub() Ventana("Diseñador de informes").Close())

            Pulsar(f, "BBI_Excelerator")
            ' The cast fails unless the Excelerator window is StrExcelerator.FrmMain.
            Dim excel = CType(Ventana("Excelerator"), StrExcelerator.FrmMain)
            Assert.Same(f, Run(Function() excel.MdiParent))
            Dim libro = Path.Combine(Carpeta, "Libro.xlsx")
            ' The workbook is one sheet, "Precios", whose row 1 holds the inline string PAP001 in
            ' A1 and the number 3.5 in C1, with B1 absent.
            Using d = SpreadsheetDocument.Create(libro, SpreadsheetDocumentType.Workbook)
                d.AddWorkbookPart().Workbook = New Workbook(New Sheets(New Sheet With {.Id = "rId1", .SheetId = 1, .Name = "Precios"}))
                Dim hoja = d.WorkbookPart.AddNewPart(Of WorksheetPart)("rId1")
                hoja.Worksheet = New Worksheet(New SheetData(
                    New Row(New Cell With {.CellReference = "A1", .DataType = CellValues.InlineString, .InlineString = New InlineString(New Text("PAP001"))},
                            New Cell With {.CellReference = "C1", .CellValue = New CellValue("3.5")})))
            End Using
            Run(Sub() excel.Abrir(libro))
            Assert.Equal("Excelerator - Libro.xlsx", Run(Function() excel.Text))
            ' The absent B1 reads as an empty string, so C1's value keeps its third position.
            Assert.Equal({"PAP001", "", "3.5"}, Filas(excel)(0).ItemArray.Select(Function(v) Convert.ToString(v)))
        Finally
            Cerrar(f)
        End Try
    End Sub

    <Fact>
    Public Sub TheVersionStatusAsksTheLicenceServiceAndShowsWhatItGot()
        Configurar()
        Dim f = Principal()
        Try
            ' Two boxes are expected: first the error, then the summary.
            Dim avisos = Mensajes(2)
            Pulsar(f, "LSatty")
            Dim textos = Esperar(avisos)
            Assert.StartsWith("Error obteniendo info de versión para Docus", textos(0))
            ' With no version obtained, the summary holds an empty value after "Docus: " and two
            ' line breaks, and the caption shows ERROR.
            Assert.Equal("Docus:  " & vbCrLf & vbCrLf, textos(1))
            Assert.Equal("Docus ERROR:  ", Run(Function() f.LSatty.Caption))
        Finally
            Cerrar(f)
        End Try
    End Sub

End Class

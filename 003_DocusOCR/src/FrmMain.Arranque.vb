' Runs the main form's startup: it shows a splash screen, builds the shared _d state
' asynchronously, opens configuration when no ERP user is set, connects to the configured company,
' refreshes version info and checks the licence, ending the process if the licence is invalid.
' GetAppVersionInfo writes its status to the LSatty caption both at startup and when that item is
' clicked. A ribbon button fetches an API key from the licence and opens a DocAI child window.
' Every handler here reads _d, so Load must have created it first.
Imports System.ComponentModel
Imports DevExpress.XtraBars
Imports DevExpress.XtraBars.Ribbon
Imports DocusCore.ApplicationServices
Imports DocusOCR.A3Erp
Imports DxFW
Imports WpfApplication2
Imports DorriTix
Imports DorriTix.Settings
Imports VALRITO.Log
Imports VALRITO.Setup
Imports SW.Util
Imports DxFW.Win
Imports DxFW.Win.Controles
Imports StrA3.Settings
Imports StrA3.Estilos

Partial Public Class FrmMain
    Inherits RibbonForm

    Public Delegate Sub EmpresaCambiadaEventHandler(empresa As String)

    Private Async Sub FrmMain_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Logger.Debug("Splash screen", False, "", 0)
        Dim splash As New SplashScreenOCR(False)
        Try
            splash.Show()
            DxFW.Log_.BBI_ActivateLog(Me.BBI_ActivarLog, False)

            Logger.Debug("Creando __StrDocus", False, "", 1)
            _d = Await __StrDocus.CreateAsync()
            Logger.Debug("__StrDocus creado", False, "", -1)

            ' An empty or whitespace user means the app is unconfigured. The splash is closed
            ' first, and startup then carries on to connect.
            If String.IsNullOrWhiteSpace(_d.A3Erp_User) Then
                splash.Close()
                MostrarPantallaConfiguracion()
            End If

            ' On failure, connections are closed and the status refreshed, but loading still goes
            ' on to the version and licence checks.
            If Not ConectarTodo(_d.A3Erp_Company) Then
                MsgBox("No se ha podido conectar a la empresa " & _d.A3Erp_Company)
                CerrarConexiones()
                ColocarEstado()
            End If

            Await GetAppVersionInfo()

            'Comprobamos la Licencia
            Try
                ' A null licence, a null AppLicence or a null IsValid all collapse to False, so
                ' missing data counts as invalid and the process ends.
                If Not If(_d.SattyLicence?.AppLicence?.IsValid, False) Then
                    MsgBox($"Error comprobando licencia {_d.LicenceULID}")
                    End
                End If
            Catch ex As Exception
                Alerts.Show(ex)
                MsgBox($"La licencia no válida para este producto.{vbCrLf}{ex.Message}")
                ' Waits five seconds after the message before End terminates the application.
                Threading.Thread.Sleep(5000)
                End
            End Try

        Catch ex As Exception
            MostrarError(ex)
        Finally
            ' Runs on every path, including when the configuration branch has already closed the
            ' splash.
            If Not splash Is Nothing Then splash.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Returns True only when CheckAppVersionInfo succeeds. The caption shows progress, then either
    ''' the result or the exception message.
    ''' </summary>
    Private Async Function GetAppVersionInfo() As Task(Of Boolean)
        Try
            LSatty.Caption = $"..obteniendo info Docus {_d.ProductVersion}.."
            If Await _d.SattyLicence.CheckAppVersionInfo Then
                LSatty.Caption = $"Docus: {_d.SattyLicence.AppVersionInfo.Version} {_d.SattyLicence.AppVersionInfo.Description}"
                Return True
            Else
                ' The null-conditionals allow for AppVersionInfo being absent after a failed
                ' check.
                LSatty.Caption = $"Docus ERROR: {_d.SattyLicence.AppVersionInfo?.Version} {_d.SattyLicence.AppVersionInfo?.Description}"
                Return False
            End If
        Catch ex As Exception
            LSatty.Caption = ex.Message
            Return Alerts.Show(ex)
        End Try
    End Function

#Region "BIA Agent"

    Private Async Sub BBI_AIAgent_ItemClick(sender As Object, e As ItemClickEventArgs) Handles BBI_AIAgent.ItemClick
        Try
            Dim api_key As String = Await _d.SattyLicence.GetPdf2JsonApiKey

            ' A missing key throws, and the Catch reports it, so no form opens.
            If String.IsNullOrWhiteSpace(api_key) Then Throw New Exception("No se ha podido obtener la API Key para DocAI. Revise su licencia Satty.")

            Dim form_doc_ai As New FrmDocAI(_nxe.StrNax.StrActiveX, api_key)
            form_doc_ai.MdiParent = Me
            form_doc_ai.Show()

        Catch ex As Exception
            Alerts.Show(ex)
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' Refreshes the version info before reading it, so the dialog shows current values. A null
    ''' AppVersionInfo leaves the fields blank instead of throwing.
    ''' </summary>
    Private Async Sub LSatty_ItemClick(sender As Object, e As ItemClickEventArgs) Handles LSatty.ItemClick
        Try
            Await GetAppVersionInfo()
            Dim version As String = $"Docus: {_d.SattyLicence.AppVersionInfo?.Version} {_d.SattyLicence.AppVersionInfo?.Description}"
            Dim info As String = _d.SattyLicence.AppVersionInfo?.InfoMsg
            MsgBox($"{version}{vbCrLf}{vbCrLf}{info}", MsgBoxStyle.Information)
        Catch ex As Exception
            Alerts.Show(ex)
        End Try
    End Sub

End Class

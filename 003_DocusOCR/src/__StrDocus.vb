Imports System.IO
Imports DxFW.Utils
Imports VALRITO.Setup

''' <summary>
''' DocusOCR's settings, read from the setup file Docus.yaml beside the program (FConfiguracion writes it; the a3ERP
''' password is kept there encrypted), and its licence: the licence ULID of the settings checked by the licence service.
''' </summary>
Public Class __StrDocus

    ''' <summary>The code and the ULID of the app in the licence service.</summary>
    Public Const CodigoApp As String = "Docus"
    Public Const AppULID As String = "<DOCUS_APP_ULID>"
    ''' <summary>The licence contract, a text file beside the program.</summary>
    Public Const ArchivoContrato As String = "ContratoLicencia.txt"

    Public ReadOnly Property ArchivoSetupYaml As String = Path.Combine(VALRITO.Sys.Info.Application.Directory, "Docus.yaml")
    Public ReadOnly Property ProductVersion As String = VALRITO.Sys.Info.Application.Version.ProductVersion

    Public ReadOnly Property LicenceULID As String
    Public ReadOnly Property A3Erp_User As String
    Public ReadOnly Property A3Erp_Password As String
    Public ReadOnly Property A3Erp_ForceLogin As Boolean
    Public ReadOnly Property A3Erp_Company As String
    Public ReadOnly Property A3Erp_OnlyAccounting As Boolean
    Public ReadOnly Property A3Erp_UseSerialNumbers As Boolean
    Public ReadOnly Property A3Erp_DefaultArticleColumn As String
    Public ReadOnly Property A3Erp_SuppliersUseFirstRefArticle As Boolean
    Public ReadOnly Property A3Erp_NewAccountingAccountsPrefix As String
    ''' <summary>Milliseconds after which the document entry moves to the next field by itself (0: only with Intro).</summary>
    Public ReadOnly Property IntroDelay As Integer

    Private _sattyLicence As __SattyLicence
    Public ReadOnly Property SattyLicence As __SattyLicence
        Get
            Return _sattyLicence
        End Get
    End Property

    Private Sub New()
        Dim s As New __Setup(ArchivoSetupYaml)
        LicenceULID = s.GetValue("LicenceULID")
        A3Erp_User = s.GetValue("a3Erp_User")
        A3Erp_Password = VALRITO.Types.Text.Decrypt(s.GetValue("a3Erp_Password"), 0)
        A3Erp_ForceLogin = s.GetValue_bool("a3Erp_ForceLogin")
        A3Erp_Company = s.GetValue("a3Erp_Company")
        A3Erp_OnlyAccounting = s.GetValue_bool("a3Erp_OnlyAccounting")
        A3Erp_UseSerialNumbers = s.GetValue_bool("a3Erp_UseSerialNumbers")
        A3Erp_DefaultArticleColumn = s.GetValue("a3Erp_DefaultArticleColumn")
        A3Erp_SuppliersUseFirstRefArticle = s.GetValue_bool("a3Erp_SuppliersUseFirstRefArticle")
        A3Erp_NewAccountingAccountsPrefix = s.GetValue("a3Erp_NewAccountingAccountsPrefix")
        Integer.TryParse(s.GetValue("IntroDelay"), IntroDelay)
    End Sub

    ''' <summary>The settings of the setup file, and the licence of their licence ULID.</summary>
    Public Shared Async Function CreateAsync() As Task(Of __StrDocus)
        Dim d As New __StrDocus()
        d._sattyLicence = Await __SattyLicence.CreateAsync(CodigoApp, AppULID, d.LicenceULID)
        Return d
    End Function

    ''' <summary>Shows the licence contract.</summary>
    Public Shared Sub MostrarContratoLicencia()
        Dim texto = File.ReadAllText(Path.Combine(VALRITO.Sys.Info.Application.Directory, ArchivoContrato))
        Using f As New Form With {.Text = "Contrato de licencia de DocusOCR", .Size = New Size(640, 520), .StartPosition = FormStartPosition.CenterParent}
            Dim aceptar As New Button With {.Name = "BAceptar", .Text = "Aceptar", .Dock = DockStyle.Bottom, .DialogResult = DialogResult.OK}
            f.Controls.Add(New TextBox With {.Name = "TContrato", .Text = texto, .Multiline = True, .ReadOnly = True, .ScrollBars = ScrollBars.Vertical, .Dock = DockStyle.Fill})
            f.Controls.Add(aceptar)
            f.AcceptButton = aceptar
            f.ShowDialog()
        End Using
    End Sub

End Class

''' <summary>DocusOCR's window while it starts; as the about box (AcercaDe) it closes with a click or a key.</summary>
Public Class SplashScreenOCR
    Inherits DevExpress.XtraEditors.XtraForm

    Friend ReadOnly LTitulo As New Label With {.Name = "LTitulo", .Text = "DocusOCR", .Font = New Font(FontFamily.GenericSansSerif, 24, FontStyle.Bold),
                                               .Dock = DockStyle.Top, .Height = 70, .TextAlign = ContentAlignment.MiddleCenter}
    Friend ReadOnly LInfo As New Label With {.Name = "LInfo", .Dock = DockStyle.Fill, .TextAlign = ContentAlignment.MiddleCenter}

    Public Sub New(AcercaDe As Boolean)
        FormBorderStyle = FormBorderStyle.FixedSingle
        ControlBox = False
        StartPosition = FormStartPosition.CenterScreen
        ClientSize = New Size(420, 200)
        ' Only the about box appears in the taskbar; the startup window stays out of it.
        ShowInTaskbar = AcercaDe
        Text = If(AcercaDe, "Acerca de DocusOCR", "DocusOCR")
        LInfo.Text = $"Documentos de compra en a3ERP{vbCrLf}Versión {My.Application.Info.Version}{vbCrLf}{vbCrLf}" &
                     If(AcercaDe, "Pulse una tecla o haga clic para cerrar", "Iniciando...")
        ' LInfo is added first because WinForms docks the last-added control first: LTitulo takes
        ' the top 70 pixels, then LInfo fills what remains.
        Controls.Add(LInfo)
        Controls.Add(LTitulo)
        If AcercaDe Then
            ' With no control box there is no close button; KeyPreview lets the form's KeyDown
            ' fire even when a child control has focus.
            KeyPreview = True
            AddHandler KeyDown, Sub() Close()
            AddHandler LInfo.Click, Sub() Close()
            AddHandler LTitulo.Click, Sub() Close()
        End If
    End Sub

End Class

Module ModSubs

    ''' <summary>
    ''' Windows Forms requires a single-threaded apartment.
    ''' </summary>
    <STAThread>
    Public Sub Main()
        Try
            Dim quataVanLoader As New __QuataVan(New StrTrazaCore.__Core(Nothing))

            Dim startupForm = New FormProduccion(quataVanLoader, FormProduccion.AccionesInicio.Principal)
            ' Modal message loop; the program exits once this window closes.
            startupForm.ShowDialog()
        Catch ex As Exception
            DxFW.Alerts.Show(ex)
        End Try
    End Sub

End Module

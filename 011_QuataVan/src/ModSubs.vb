Module ModSubs

    ''' <summary>
    ''' Windows Forms requires a single-threaded apartment.
    ''' The one argument is the start mode: the name of a FormProduccion.AccionesInicio value (any case; none is
    ''' Principal), or PuntosDecision, which runs the conveyor's decision points in place of FormProduccion.
    ''' </summary>
    <STAThread>
    Public Sub Main(args As String())
        Try
            Dim modo = If(args.Length = 0, "Principal", args(0))
            Dim accion = [Enum].GetNames(GetType(FormProduccion.AccionesInicio)).Concat({"PuntosDecision"}).FirstOrDefault(Function(n) n.Equals(modo, StringComparison.OrdinalIgnoreCase))
            If accion Is Nothing Then
                MsgBox("Modo de inicio desconocido: " & modo & vbCrLf & "Modos: " & String.Join(", ", [Enum].GetNames(GetType(FormProduccion.AccionesInicio))) & ", PuntosDecision", MsgBoxStyle.Critical)
                Return
            End If

            Dim quataVanLoader As New __QuataVan(New StrTrazaCore.__Core(Nothing))

            If accion = "PuntosDecision" Then
                quataVanLoader.IniciarPuntosDeDecision()
                Return
            End If
            Dim startupForm = New FormProduccion(quataVanLoader, [Enum].Parse(GetType(FormProduccion.AccionesInicio), accion))
            ' Modal message loop; the program exits once this window closes.
            startupForm.ShowDialog()
        Catch ex As Exception
            DxFW.Alerts.Show(ex)
        End Try
    End Sub

End Module

''' <summary>
''' Form whose refresh routine, Rellenar, runs on load, from the rebuild-list bar button and
''' whenever the RaTipoStock selection changes, while the close button shuts the form. Every routine
''' reports exceptions through SW.Util.MostrarError instead of rethrowing.
''' </summary>
Public Class FStock

    Private Sub FStock_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            Rellenar()
        Catch ex As Exception
            SW.Util.MostrarError(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Returns False only when Close throws; the click handler ignores the result.
    ''' </summary>
    Private Function PulsarCerrar() As Boolean
        Try
            Me.Close()
            Return True
        Catch ex As Exception
            SW.Util.MostrarError(ex, "")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Branches on RaTipoStock's selected index; failures are shown and turned into False rather
    ''' than reaching the event handlers.
    ''' </summary>
    Private Function Rellenar() As Boolean
        Try
            Select Case RaTipoStock.SelectedIndex
                Case 0

            End Select


            Return True
        Catch ex As Exception
            SW.Util.MostrarError(ex, "")
            Return False
        End Try
    End Function

    Private Sub BBI_Cerrar_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BBI_Cerrar.ItemClick
        PulsarCerrar()
    End Sub

    Private Sub BBI_RehacerLista_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BBI_RehacerLista.ItemClick
        Rellenar()
    End Sub

    Private Sub RaTipoStock_SelectedIndexChanged(sender As Object, e As EventArgs) Handles RaTipoStock.SelectedIndexChanged
        Rellenar()
    End Sub

End Class

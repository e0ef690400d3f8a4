' Shows a production chart that a __GraficoProduccion object draws onto Pict1, created with
' today's date, the Tiempo chart type and an empty article filter. Date and article edits copy
' their values into that object and redraw it, while the check buttons and refresh button only
' redraw. Every redraw goes through Dibujar, which picks the chart type from ChGraficoPorLineas.
' Closing clears the object first, so handlers that run afterwards draw nothing.
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraGrid.Views.Grid
Imports VALRITO.Data
Imports SW.Util
Imports StrTrazaApi
Imports StrTrazaCore.__Core.__Empresa.__Produccion

Public Class FGraficoProduccion
    Private _grafico As __GraficoProduccion

    Public Sub New(ByVal db_ As IDb)

        ' Llamada necesaria para el diseñador.
        InitializeComponent()

        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().
        _grafico = New __GraficoProduccion(db_, Pict1, CDate(Format(Now, "d")), __GraficoProduccion.tiposGrafico.Tiempo, "")

    End Sub


    Private Sub BCerrar_Click(sender As Object, e As EventArgs) Handles BCerrar.Click
        Cerrar()
    End Sub

    Private Sub FGraficoProduccion_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            ' This raises TFecha_EditValueChanged, which sets the chart date and draws the first
            ' chart if the text parses as a date.
            TFecha.EditValue = CDate(Format(Now, "d"))
        Catch ex As Exception
            MostrarError(ex, "")
        End Try
    End Sub

    Private Function Cerrar() As Boolean
        Try
            _grafico = Nothing
            Close()

            Return True
        Catch ex As Exception
            MostrarError(ex, "")
            Return False
        End Try
    End Function

    Private Function Dibujar() As Boolean
        Try
            If _grafico Is Nothing Then Return False

            ' When this button is not checked, the Proyecto chart is drawn.
            If ChGraficoPorLineas.Checked Then
                _grafico.Dibujar(__GraficoProduccion.tiposGrafico.Tiempo)
            Else
                _grafico.Dibujar(__GraficoProduccion.tiposGrafico.Proyecto)
            End If

            Return True
        Catch ex As Exception
            MostrarError(ex, "")
            Return False
        End Try
    End Function

    Private Sub BRefrescar_Click(sender As Object, e As EventArgs) Handles BRefrescar.Click
        Dibujar()
    End Sub

    Private Sub ChGraficoPorLineas_CheckedChanged(sender As Object, e As EventArgs) Handles ChGraficoPorLineas.CheckedChanged, ChPorGraficoPlataforma.CheckedChanged
        Try
            ' Both check buttons share this handler, and only a button that becomes checked
            ' redraws, so unchecking one causes no redraw.
            If CType(sender, CheckButton).Checked Then Dibujar()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub TFecha_EditValueChanged(sender As Object, e As EventArgs) Handles TFecha.EditValueChanged
        Try
            If (Not _grafico Is Nothing) Then
                If IsDate(TFecha.Text) Then
                    _grafico.fecha = CDate(TFecha.Text)
                    Dibujar()
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub TArticulo_EditValueChanged(sender As Object, e As EventArgs) Handles TArticulo.EditValueChanged
        Try
            If (Not _grafico Is Nothing) Then
                _grafico.filtroArticulo = TArticulo.Text
                Dibujar()
            End If

        Catch ex As Exception
        End Try
    End Sub
End Class

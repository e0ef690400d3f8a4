''' <summary>
''' Dialog that applies one chosen assignment, either a production line or a resource, to every row
''' of a DataTable handed in by the caller. The constructor stores the assignment kind, the
''' __QuataVan object and the rows. Load then sets up the radio group and the lookup for that kind,
''' and the radio handler shows the lookup only for option 3. Accepting turns the radio choice into
''' a code and passes each row to the matching assignment call. A progress bar advances meanwhile,
''' and successes and failures are counted into a message list before the form closes with OK.
''' </summary>
Public Class FAsignarAOrdenPT
    Enum tiposAsignaciones
        linea
        recurso
    End Enum
    Private _tipoAsignacion As tiposAsignaciones

    Private _StrProd As __QuataVan
    Private _seleccion As DataTable

    Public Sub New(tipoAsignacion_ As tiposAsignaciones, StrProd_ As __QuataVan, seleccion_ As DataTable)
        InitializeComponent()
        _tipoAsignacion = tipoAsignacion_
        _StrProd = StrProd_
        _seleccion = seleccion_
    End Sub

    Private Sub FAsignarAOrdenPT_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            ' A null or empty selection cancels before any combo is filled, so the caller receives
            ' Cancel.
            If _seleccion Is Nothing OrElse _seleccion.Rows.Count = 0 Then
                MsgBox("No ha seleccionado nada")
                DialogResult = Windows.Forms.DialogResult.Cancel
                Me.Close()
                Exit Sub
            End If
            Select Case _tipoAsignacion
                Case tiposAsignaciones.linea
                    Me.Text = "Asignación de línea de producción"
                    _StrProd.Core.Empresa.ProduccionLineas.WinRellenaCombo(SL_Seleccion, "{OmitirAnulados}", "{CampoNombre}", False, "", "", False)
                    ' For lines, options 0 and 1 are disabled and option 2 is preselected, so only
                    ' option 2 or a lookup value (option 3) can be chosen.
                    RaSeleccion.Properties.Items(0).Enabled = False
                    RaSeleccion.Properties.Items(1).Enabled = False
                    RaSeleccion.SelectedIndex = 2

                Case tiposAsignaciones.recurso
                    Me.Text = "Asignación de recursos"
                    Dim CodArt As String = ""
                        ' Checks whether all rows share one CodArticulo; rows A, A leave CodArt as
                        ' "A", while A, B clears it, disables option 3 and explains why in the
                        ' status caption.
                        For Each fila As DataRow In _seleccion.Rows
                            If CodArt = "" Then
                                CodArt = fila("CodArticulo").ToString
                            Else
                                If CodArt <> fila("CodArticulo").ToString Then
                                    RaSeleccion.Properties.Items(3).Enabled = False
                                    CodArt = ""
                                    BSI_Info.Caption = "Hay varios artículos en la selección. No puedo asignar un recurso específico."
                                    Exit For
                                End If
                            End If
                        Next
                    ' The lookup is filled only when a single article was found, filtered to that
                    ' quoted article code.
                    If CodArt <> "" Then _StrProd.RecursosTiempos.WinRellenaCombo(SL_Seleccion, "{OmitirAnulados} AND CodArticulo=" & _StrProd.dbE.SQL.PonComillas(CodArt), "{CampoNombre}", False, "", "Recursos,Nombre,Personas,kg_Minuto", False)

                Case Else
                    MsgBox("Tipo de asignación incorrecto")
                    DialogResult = Windows.Forms.DialogResult.Cancel
                    Me.Close()
            End Select

        Catch ex As Exception
            SW.Util.MostrarError(ex, "")
        End Try
    End Sub

    Private Sub RadioGroup_SelectedIndexChanged(sender As Object, e As EventArgs) Handles RaSeleccion.SelectedIndexChanged
        Try
            ' Index 3 is the option whose value comes from the lookup, so the lookup is visible
            ' only then.
            If RaSeleccion.SelectedIndex = 3 Then
                SL_Seleccion.Visible = True
            Else
                SL_Seleccion.Visible = False
            End If

        Catch ex As Exception
            SW.Util.MostrarError(ex, "")
        End Try
    End Sub

    Private Sub BBI_Cancelar_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BBI_Cancelar.ItemClick
        Try
            DialogResult = Windows.Forms.DialogResult.Cancel
            Me.Close()
        Catch ex As Exception
            SW.Util.MostrarError(ex, "")
        End Try
    End Sub

    Private Sub BBI_Aceptar_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BBI_Aceptar.ItemClick
        ' The Boolean result is discarded; closing the form is handled inside PulsarAceptar.
        PulsarAceptar()
    End Sub

    Private Function PulsarAceptar() As Boolean
        Try
            Dim numBien As Integer = 0
            Dim numMal As Integer = 0

            Dim codigoValor As String
            ' Indices 0 to 2 map to fixed codes; any other index takes the first column of the
            ' selected lookup row. Returning False with no lookup row lets the user pick one
            ' without the form closing.
            If RaSeleccion.SelectedIndex = 0 Then
                codigoValor = "~AM"
            ElseIf RaSeleccion.SelectedIndex = 1 Then
                codigoValor = "~PM"
            ElseIf RaSeleccion.SelectedIndex = 2 Then
                codigoValor = "~OP"
            Else
                Dim drv As DataRowView = CType(SL_Seleccion.GetSelectedDataRow, DataRowView)
                If drv Is Nothing Then
                    SW.Util.DarMensaje("Indique valor")
                    Return False
                End If
                codigoValor = drv(0).ToString
            End If

            Select Case _tipoAsignacion
                Case tiposAsignaciones.linea
                Case tiposAsignaciones.recurso

                Case Else
                    MsgBox("Tipo de asignación?")
                    DialogResult = Windows.Forms.DialogResult.Cancel
                    Me.Close()
            End Select

            Dim Mens As New SW.FListaMensajes

            ' The bar is sized to the row count, and the Finally below closes it even if an
            ' assignment call throws.
            Dim BarraProg As New StrDX.XF_BarraProgreso("Asignación de línea", "", _seleccion.Rows.Count, 75)
            BarraProg.Show()
            Try

            Dim NumOrden As Integer = 0
            For Each fila As DataRow In _seleccion.Rows
                NumOrden += 1
                BarraProg.Valor(NumOrden, NumOrden.ToString)

                ' Each row is handled on its own; a False result counts as a failure but does not
                ' stop the loop, and messages from every call accumulate in Mens.
                If _tipoAsignacion = tiposAsignaciones.linea Then
                    If _StrProd.OrdenProdPt.AsignarLineaProduccion(fila, codigoValor, Mens) Then
                        numBien += 1
                    Else
                        numMal += 1
                    End If
                ElseIf _tipoAsignacion = tiposAsignaciones.recurso Then
                    If _StrProd.AsignarRecursos(fila, codigoValor, Mens) Then
                        numBien += 1
                    Else
                        numMal += 1
                    End If
                End If

            Next

            Finally
                BarraProg.Close()
            End Try

            ' Five rows with one failure show "4 registros OK" and "1 FALLOS *****". The form
            ' still closes with OK when some rows failed.
            Mens.NuevaLinea(numBien & " registros OK")
            If numMal > 0 Then Mens.NuevaLinea(numMal & " FALLOS *****")
            Mens.ShowDialog()

            DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()

            Return True
        Catch ex As Exception
            SW.Util.MostrarError(ex, "")
            Return False
        End Try

    End Function

End Class

' Holds the ribbon and menu click handlers of the main MDI form. Most handlers wrap a single call
' in Try/Catch and pass any exception to a reporting routine instead of letting it leave the
' event. Some handlers first check EstoyConectadoNax or EstoyConectado and return quietly when it
' is False. Others call Nax or NXE directly and rely on the connection already being open. The
' handlers share the form's connection objects (Nax, NXE, _nxe), the settings object _d and
' EmpresaSeleccionada. Windows opened here are either MDI children of this form, shown modelessly,
' or modal dialogs.
Imports System.Data.SqlClient
Imports System.IO
Imports Satty
Imports VALRITO
Imports StrA3
Imports StrVoz

Partial Public Class FrmMain
    Inherits DevExpress.XtraBars.Ribbon.RibbonForm

#Region "Variables miembro"

#End Region

#Region "Contabilidad A3"

    ''' <summary>
    ''' Opens the item list through the StrActiveX object held by Nax. The A3 handlers in this
    ''' region all follow the same pattern: a Nax connection check, then a single list call.
    ''' </summary>
    Private Sub BBI_Articulos_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BBI_ArticulosA3.ItemClick
        Try
            ' When the Nax connection is not up, the handler returns without calling anything
            ' else, so the list never opens on a missing connection.
            If Not EstoyConectadoNax Then Exit Sub

            Nax.StrActiveX.WinLista(Nax.StrActiveX.Articulo)

        Catch ex As Exception
            SW.Util.DarAlerta(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Like the other A3 handlers, this one returns early when EstoyConectadoNax is False, and any
    ''' exception from the list call goes to DarAlerta.
    ''' </summary>
    Private Sub BBI_CuentasA3_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BBI_CuentasA3.ItemClick
        Try
            If Not EstoyConectadoNax Then Exit Sub

            Nax.CuentasNexusLista()

        Catch ex As Exception
            SW.Util.DarAlerta(ex)
        End Try
    End Sub

    Private Sub BBI_BancosA3_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BBI_BancosA3.ItemClick
        Try
            If Not EstoyConectadoNax Then Exit Sub

            Nax.BancosNexusLista()

        Catch ex As Exception
            SW.Util.DarAlerta(ex)
        End Try
    End Sub

    Private Sub BBI_DocPagoA3_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BBI_DocPagoA3.ItemClick
        Try
            If Not EstoyConectadoNax Then Exit Sub

            Nax.DocPagoNexusLista()

        Catch ex As Exception
            SW.Util.DarAlerta(ex)
        End Try
    End Sub

    Private Sub BBI_FormasPagoA3_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BBI_FormasPagoA3.ItemClick
        Try
            If Not EstoyConectadoNax Then Exit Sub

            Nax.FormasPagoNexusLista()

        Catch ex As Exception
            SW.Util.DarAlerta(ex)
        End Try
    End Sub

#End Region

#Region "Configuración"

    ''' <summary>
    ''' Opens the configuration screen. Any exception it throws is reported here rather than
    ''' escaping the click event.
    ''' </summary>
    Private Sub BBI_Setup_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BBI_Setup.ItemClick
        Try
            MostrarPantallaConfiguracion()

        Catch ex As Exception
            SW.Util.DarAlerta(ex)
        End Try
    End Sub

    Private Sub BBI_Salir_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BBI_Salir.ItemClick
        Try
            ' End runs as soon as Close returns, so the process stops even if a closing handler
            ' cancels the close. If Close throws, End is skipped and the empty Catch shows
            ' nothing.
            Me.Close()
            End

        Catch ex As Exception

        End Try
    End Sub

    Private Sub BBI_ActualizarCache_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BBI_ActualizarCache.ItemClick

        Try
            ' End stops the application right after the cache refresh, and also when NXE is
            ' Nothing and the call is skipped. If the refresh throws, the error is shown to the
            ' user and the application keeps running.
            NXE?.ActualizarCache()
            End
        Catch ex As Exception
            SW.Util.MostrarError(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' There is no Try here, so any exception raised inside ReconectarNax goes straight back to the
    ''' ribbon event.
    ''' </summary>
    Private Sub BBI_ReconectarNax_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BBI_ReconectarNax.ItemClick
        ReconectarNax()
    End Sub

    Private Sub BBI_SeleccionarEmpresa_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BBI_SeleccionarEmpresa.ItemClick
        Try
            ' The company list below is read through Nax, so a connection with no company is
            ' opened first when Nax does not exist yet. If that fails, the user is told and
            ' nothing else happens.
            If Nax Is Nothing Then
                If Not ConectarTodo("") Then
                    MsgBox("No hay conexión")
                    Exit Sub
                End If
            End If
            ' An empty return from the list means no company was picked, and the current
            ' connection is left as it is.
            Dim empresa As String = Nax.EmpresaMostrarLista(Nax.StrActiveX.DbSistema)
            If empresa <> "" Then
                ConectarTodo(empresa)
                ' ConectarTodo's result is not used here. Success is judged by comparing
                ' EmpresaSeleccionada with the chosen name, ignoring case, so "empresa1" and
                ' "EMPRESA1" count as a match. On a mismatch, all connections are closed and the
                ' status display is refreshed.
                If EmpresaSeleccionada.ToUpper <> empresa.ToUpper Then
                    MsgBox("No se ha podido conectar a la empresa " & empresa)
                    CerrarConexiones()
                    ColocarEstado()
                End If
            End If

        Catch ex As Exception
            SW.Util.MostrarError(ex, "")
        End Try
    End Sub

#End Region

#Region "Importar Excel"

    ''' <summary>
    ''' This handler checks EstoyConectado, not EstoyConectadoNax. The import window gets NXE and
    ''' opens as an MDI child of this form.
    ''' </summary>
    Private Sub BBI_ImportarExcel_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BBI_ImportarDocumentos.ItemClick
        Try
            If Not EstoyConectado Then Exit Sub

            Dim ventana As New FImportarDocsExcel(NXE)
            ventana.MdiParent = Me
            ventana.Show()
        Catch ex As Exception
            SW.Util.MostrarError(ex, "")
        End Try
    End Sub

    Private Sub BBI_ImportarAsientos_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BBI_ImportarAsientos.ItemClick
        Try
            If Not EstoyConectado Then Exit Sub

            ' Passes the new accounting accounts prefix from the settings to the accounting
            ' entries import screen.
            NXE.WinPantallaImportarAsientos(_d.A3Erp_NewAccountingAccountsPrefix)

        Catch ex As Exception
            SW.Util.DarAlerta(ex)
        End Try
    End Sub

    Private Sub BBI_ImportarCartera_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BBI_ImportarCartera.ItemClick
        Try
            If Not EstoyConectado Then Exit Sub

            NXE.WinPantallaImportarCartera()
        Catch ex As Exception
            SW.Util.DarAlerta(ex)
        End Try
    End Sub

    Private Sub BBI_ImportarFacturas_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BBI_ImportarFacturas.ItemClick
        Try
            If Not EstoyConectado Then Exit Sub

            NXE.WinPantallaImportarFacturas()

        Catch ex As Exception
            SW.Util.DarAlerta(ex)
        End Try
    End Sub


    ''' <summary>
    ''' A YesNoCancel box only returns these three results, so the flag is always set before the
    ''' import call. Cancel leaves before any import starts.
    ''' </summary>
    Private Sub BBI_ImportarBuzonClientes_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BBI_ImportarBuzonClientes.ItemClick
        Try
            Dim resp As MsgBoxResult
            resp = MsgBox("¿Sólo nuevos clientes?" & vbCrLf &
                          "·Pulse SI para importar sólo nuevos clientes" & vbCrLf & "·Pulse NO para importar todos los clientes, sobreescribiendo datos", MsgBoxStyle.YesNoCancel)
            Dim xNewClients As Boolean
            Select Case resp
                Case Is = MsgBoxResult.Cancel : Exit Sub
                Case Is = MsgBoxResult.No : xNewClients = False
                Case Is = MsgBoxResult.Yes : xNewClients = True
            End Select

            ' A first argument of False selects clients, while the supplier handler passes True.
            ' The second argument is True when only new records are to be imported, and False when
            ' existing data is to be overwritten.
            NXE.ImportarBuzonTerceros(False, xNewClients)
            SW.Util.DarMensaje("Finalizado Ok")

        Catch ex As Exception
            SW.Util.MostrarError(ex, "")
        End Try
    End Sub

    Private Sub BBI_ImportarBuzonProveedores_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BBI_ImportarBuzonProveedores.ItemClick
        Try
            Dim resp As MsgBoxResult
            resp = MsgBox("¿Sólo nuevos proveedores?" & vbCrLf &
                          "·Pulse SI para importar sólo nuevos proveedores" & vbCrLf & "·Pulse NO para importar todos los proveedores, sobreescribiendo datos", MsgBoxStyle.YesNoCancel)
            Dim xNewVendors As Boolean
            Select Case resp
                ' Same three-way prompt as for clients. Yes imports only new suppliers, and No
                ' overwrites every supplier.
                Case Is = MsgBoxResult.Cancel : Exit Sub
                Case Is = MsgBoxResult.No : xNewVendors = False
                Case Is = MsgBoxResult.Yes : xNewVendors = True
            End Select

            NXE.ImportarBuzonTerceros(True, xNewVendors)
            SW.Util.DarMensaje("Finalizado Ok")

        Catch ex As Exception
            SW.Util.MostrarError(ex, "")
        End Try
    End Sub

    Private Sub BBI_ImportarBuzonArticulos_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BBI_ImportarBuzonArticulos.ItemClick
        Try
            Dim resp As MsgBoxResult
            resp = MsgBox("¿Sólo nuevos artículos?" & vbCrLf &
                          "·Pulse SI para importar sólo nuevos artículos" & vbCrLf & "·Pulse NO para importar todos los artículos, sobreescribiendo datos", MsgBoxStyle.YesNoCancel)
            Dim xNewItems As Boolean
            Select Case resp
                Case Is = MsgBoxResult.Cancel : Exit Sub
                Case Is = MsgBoxResult.No : xNewItems = False
                Case Is = MsgBoxResult.Yes : xNewItems = True
            End Select

            ' Items use their own import method. It takes only the new-only flag, with no client
            ' or supplier switch.
            NXE.ImportarBuzonArticulos(xNewItems)
            SW.Util.DarMensaje("Finalizado Ok")

        Catch ex As Exception
            SW.Util.MostrarError(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' There is no prompt and no connection check. All three imports run with False, the same as
    ''' answering No in each separate handler, so existing data is overwritten.
    ''' </summary>
    Private Sub BBI_ImportarBuzones_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BBI_ImportarBuzones.ItemClick
        Try
            ' The imports run in order. An exception in one stops the ones after it, and
            ' "Finalizado Ok" appears only when all three finish.
            NXE.ImportarBuzonTerceros(False, False) 'Clientes
            NXE.ImportarBuzonTerceros(True, False) 'Proveedores
            NXE.ImportarBuzonArticulos(False)
            SW.Util.DarMensaje("Finalizado Ok")

        Catch ex As Exception
            SW.Util.MostrarError(ex, "")
        End Try
    End Sub

    Private Sub BBI_ExpedicionesLector_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BBI_ExpedicionesLector.ItemClick
        Try
            ' Opens the shipment screen straight away, without a connection check.
            NXE.WinPantallaExpedicion()
        Catch ex As Exception
            SW.Util.MostrarError(ex, "")
        End Try
    End Sub
#End Region

#Region "Usuario"

    ' Botón con menú para cambiar usuario
    Private Sub TUsuario_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles TUsuario.ItemClick
        Try
            'Pedimos el password del usuario
            Dim tmp As Boolean = NXE.SolicitarPassword
            ' The password flag is forced to True only for this reconnection, then set back to its
            ' earlier value so that later reconnections keep their usual behaviour.
            NXE.SolicitarPassword = True
            ReconectarNax()
            NXE.SolicitarPassword = tmp
        Catch ex As Exception
            SW.Util.MostrarError(ex, "")
        End Try
    End Sub

    Private Sub TUsuario_EditValueChanged(sender As Object, e As EventArgs) Handles TUsuario.EditValueChanged
        Try
            Dim xTexto As String = TUsuario.EditValue.ToString()

            ' An empty value or the "..." placeholder empties the company combo. Any other user
            ' reloads the combo with that user's companies.
            If xTexto = "" OrElse xTexto = "..." Then
                DxFW.Editors.ComboBox.Clear(Me.CoEmpresa)
                Exit Sub
            End If

            RellenaMenuEmpresas(CoEmpresa)

        Catch ex As Exception
            SW.Util.MostrarError(ex, "")
        End Try
    End Sub

#End Region

#Region "Utilidades"

    Private Sub BBI_Square_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BBI_Square.ItemClick
        Try
            ' The helper program is expected next to this executable. Ejecutar checks that the
            ' file exists before launching it.
            Dim archivo As String = My.Application.Info.DirectoryPath & "\StrSquare.exe"
            Ejecutar(archivo)
        Catch ex As Exception
            SW.Util.MostrarError(ex, "")
        End Try
    End Sub

    Private Sub BBI_StrVnc_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BBI_StrVnc.ItemClick
        Try
            Dim archivo As String = My.Application.Info.DirectoryPath & "\StrVnc.exe"
            Ejecutar(archivo)
        Catch ex As Exception
            SW.Util.MostrarError(ex, "")
        End Try
    End Sub

    Private Sub BBI_StrPdf_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BBI_StrPdf.ItemClick
        Try
            Dim archivo As String = My.Application.Info.DirectoryPath & "\StrVisorPDF.exe"
            Ejecutar(archivo)
        Catch ex As Exception
            SW.Util.MostrarError(ex, "")
        End Try
    End Sub

    Private Sub BBI_StrText_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BBI_StrText.ItemClick
        Try
            Dim archivo As String = My.Application.Info.DirectoryPath & "\StrText.exe"
            Ejecutar(archivo)
        Catch ex As Exception
            SW.Util.MostrarError(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Returns True only when the file exists and the launch call does not throw. A missing file
    ''' gives a message and False, and an exception is reported and also gives False. The click
    ''' handlers ignore the returned value.
    ''' </summary>
    Private Function Ejecutar(archivo As String) As Boolean
        Try
            If System.IO.File.Exists(archivo) Then
                ' Launches the file with the "open" verb and a normal window style. The empty
                ' second and third arguments are passed as they are.
                SW.Sistema.EjecutarArchivo(archivo, "", "", ProcessWindowStyle.Normal, "open", 0)
                Return True
            Else
                SW.Util.DarMensaje("No encontrado " & archivo)
                Return False
            End If
        Catch ex As Exception
            SW.Util.MostrarError(ex, "")
            Return False
        End Try
    End Function

    Private Sub BBI_NuevoDoc_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BBI_NuevoDoc.ItemClick
        Try
            If Not EstoyConectado Then Exit Sub
            ' FrmDoc receives the settings object and the _nxe field directly, and opens as an MDI
            ' child.
            Dim ctrl As New FrmDoc(_d, _nxe)
            ctrl.MdiParent = Me
            ctrl.Show()

        Catch ex As Exception
            SW.Util.DarAlerta(ex)
        End Try
    End Sub

    Private Sub BBI_StrOffice_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BBI_StrOffice.ItemClick
        Try
            ' Shows the StrOffice panel with this form passed as its owner.
            StrOffice.__Apps.__MostrarPanel(Me)

        Catch ex As Exception
            SW.Util.DarAlerta(ex)
        End Try
    End Sub


    Private Sub BBI_OfeC_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BBI_OfeC.ItemClick
        Try
            ' Purchase document lists pass True and the matching sales buttons pass False. Unlike
            ' the A3 handlers, none of them checks the connection first. Any exception, including
            ' one caused by an unset Nax, goes to DarAlerta.
            Nax.OfeNexusLista(True)

        Catch ex As Exception
            SW.Util.DarAlerta(ex)
        End Try
    End Sub

    Private Sub BBI_PedC_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BBI_PedC.ItemClick
        Try
            Nax.PedNexusLista(True)

        Catch ex As Exception
            SW.Util.DarAlerta(ex)
        End Try
    End Sub

    Private Sub BBI_AlbC_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BBI_AlbC.ItemClick
        Try
            Nax.AlbNexusLista(True)

        Catch ex As Exception
            SW.Util.DarAlerta(ex)
        End Try
    End Sub

    Private Sub BBI_FraC_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BBI_FraC.ItemClick
        Try
            Nax.FraNexusLista(True)

        Catch ex As Exception
            SW.Util.DarAlerta(ex)
        End Try
    End Sub

    Private Sub BBI_DepC_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BBI_DepC.ItemClick
        Try
            Nax.DepNexusLista(True)

        Catch ex As Exception
            SW.Util.DarAlerta(ex)
        End Try
    End Sub

    Private Sub BBI_OfeV_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BBI_OfeV.ItemClick
        Try
            ' Sales counterpart of the offers list above, passing False for the same call.
            Nax.OfeNexusLista(False)

        Catch ex As Exception
            SW.Util.DarAlerta(ex)
        End Try
    End Sub

    Private Sub BBI_PedV_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BBI_PedV.ItemClick
        Try
            Nax.PedNexusLista(False)

        Catch ex As Exception
            SW.Util.DarAlerta(ex)
        End Try
    End Sub

    Private Sub BBI_AlbV_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BBI_AlbV.ItemClick
        Try
            Nax.AlbNexusLista(False)

        Catch ex As Exception
            SW.Util.DarAlerta(ex)
        End Try
    End Sub

    Private Sub BBI_FraV_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BBI_FraV.ItemClick
        Try
            Nax.FraNexusLista(False)

        Catch ex As Exception
            SW.Util.DarAlerta(ex)
        End Try
    End Sub

    Private Sub BBI_DepV_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BBI_DepV.ItemClick
        Try
            ' This is the last of the sales lists. They all differ from their purchase pairs only
            ' in the False argument.
            Nax.DepNexusLista(False)

        Catch ex As Exception
            SW.Util.DarAlerta(ex)
        End Try
    End Sub

    Private Sub BBI_BlocNotas_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BBI_BlocNotas.ItemClick
        Try
            ' Opens Notepad through the window helper, passing this form along with the program
            ' name.
            __WinApiVentanas.__AbrirApp(Me, "notepad.exe", "")

        Catch ex As Exception
            SW.Util.DarAlerta(ex)
        End Try
    End Sub

#End Region


#Region "Excelerator"

    Private Sub BBI_Excelerator_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BBI_Excelerator.ItemClick
        Try
            ' The Excelerator window is built with Nothing as its constructor argument and opened
            ' as an MDI child, so it does not need a connection from this form.
            Dim ventana As StrExcelerator.FrmMain = New StrExcelerator.FrmMain(Nothing)
            ventana.MdiParent = Me
            ventana.Show()

        Catch ex As Exception
            SW.Util.MostrarError(ex, "")
        End Try
    End Sub



#End Region

#Region "Asientos A3"

    Private Sub BBI_Asientos_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BBI_Asientos.ItemClick
        Try
            ' Opens the accounting entries list without the connection check the other A3 handlers
            ' use.
            Nax.AsientosNexusLista()

        Catch ex As Exception
            SW.Util.DarAlerta(ex)
        End Try
    End Sub

#End Region

    Private Sub BSI_Nax_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BSI_Nax.ItemClick
        Try

            Dim txt As String

            ' The company-level connection is tested first, so it wins when both flags are True.
            ' With neither connection up, the exception goes to DxFW.Alerts instead of showing the
            ' box.
            If EstoyConectadoNax Then
                txt = $"Conectado a la empresa {Nax.StrActiveX.EmpresaActiva}"
            ElseIf EstoyConectadoSistema Then
                txt = $"Conectado a {Nax.StrActiveX.EmpresaActiva}"

            Else
                Throw New Exception("No conectado")
            End If

            ' Each detail is added on a new line. The Version and system connection lines end with
            ' an extra vbCrLf, which leaves a blank line between those groups.
            txt &= $"{vbCrLf}Servidor sistema: {Nax.StrActiveX.ServidorSistema("")}"
            txt &= $"{vbCrLf}BaseDatos sistema: {Nax.StrActiveX.BaseDatosSistema}"
            txt &= $"{vbCrLf}Servidor empresa: {Nax.StrActiveX.ServidorEmpresa("")}"
            txt &= $"{vbCrLf}BaseDatosEmpresa: {Nax.StrActiveX.BaseDatos("")}"
            txt &= $"{vbCrLf}Multiempresa: {Nax.StrActiveX.Empresas.EsMultiempresa()}"
            txt &= $"{vbCrLf}Usuario: {Nax.StrActiveX.EnlaceUsuario}"
            txt &= $"{vbCrLf}Version: {Nax.StrActiveX.Version}{vbCrLf}"
            txt &= $"{vbCrLf}Cnx Sistema: {Nax.StrActiveX.ConexionSistema}{vbCrLf}"
            txt &= $"{vbCrLf}Cnx Empresa: {Nax.StrActiveX.Conexion}"

            MsgBox(txt)

        Catch ex As Exception
            DxFW.Alerts.Show(ex)
        End Try
    End Sub

    Private Sub BarButtonItemDocs_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItemDocs.ItemClick
        Try
            ' Opens the document view through the StrActiveX object reached from _nxe rather than
            ' from Nax, passing this form.
            _nxe.StrNax.StrActiveX.ShowDocs(Me)
        Catch ex As Exception
            DxFW.Alerts.Show(ex)
        End Try

    End Sub


    Private Sub BBI_ReportDesigner_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BBI_ReportDesigner.ItemClick

        Try
            ' Opens the DevExpress report designer, with no connection check.
            DxFW.Reports.DxReports.ShowReportDesigner()

        Catch ex As Exception
            DxFW.Alerts.Show(ex)
        End Try

    End Sub

    Private Sub BBI_SattyAdminPanel_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BBI_SattyAdminPanel.ItemClick
        Try
            ' Using disposes the modal dialog as soon as ShowDialog returns.
            Using ventana As New Satty.FrmSatty
                ventana.ShowDialog()
            End Using

        Catch ex As Exception
            DxFW.Alerts.Show(ex)
        End Try
    End Sub

    Private Sub BBI_Contrato_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BBI_Contrato.ItemClick
        ' There is no Try here, so any exception from showing the licence contract goes back to
        ' the ribbon event.
        __StrDocus.MostrarContratoLicencia()
    End Sub
End Class

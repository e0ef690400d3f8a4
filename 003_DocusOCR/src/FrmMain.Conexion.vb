' Manages the main form's connection to the ERP through the NXE object and its StrNax/StrActiveX
' chain, and keeps the ribbon, status bar and title in step with it. Company changes from the
' combo, the dropdown menu or the configuration dialog go through CambiarEmpresa and ConectarTodo,
' which either build a new _nxe or switch company on the existing one. ReconectarNax drops and
' re-enters the current company, while CerrarConexiones disconnects and clears _nxe so that the
' next ConectarTodo builds a fresh object. The connecting paths end in ColocarEstado, which reads
' the connection properties to set captions, colours and enabled items, and closes MDI children
' when the connection is lost. Several menu handlers check these same properties before opening
' ERP screens.
#Region " Imports "
Imports DxFW
Imports DxFW.Controles
Imports DxFW.Forms
Imports SW.SWEventos
Imports SW.Util
Imports StrA3
Imports VALRITO.Log
Imports VALRITO.Sys
Imports VALRITO.Data
Imports DevExpress.XtraEditors
Imports DevExpress.XtraSplashScreen
Imports SL
Imports System.Resources
Imports DevExpress.XtraBars
Imports StrActivex
Imports System.Media
Imports StrDX.ClXtraEditors.ComboBoxEdit
Imports VALRITO
Imports VALRITO.App
Imports VALRITO.Setup
Imports VALRITO.Types
Imports SW
Imports DorriTix.Errores
Imports DorriTix.Constantes

#End Region

Partial Public Class FrmMain
    Inherits DevExpress.XtraBars.Ribbon.RibbonForm

#Region " Shared "


#End Region

#Region " Propiedades "

    Public ReadOnly Property Docus As __StrDocus
        Get
            Return _d
        End Get
    End Property

    Public ReadOnly Property NXE As StrA3.__NE
        Get
            Return _nxe
        End Get
    End Property

    ''' <summary>
    ''' Evaluates to Nothing whenever NXE is Nothing, so callers must use null-conditional access or
    ''' check it first.
    ''' </summary>
    Private ReadOnly Property Nax As StrA3.CnxNax
        Get
            Return NXE?.StrNax
        End Get
    End Property

    ''' <summary>
    ''' Never returns False. A null chain or an invalid link makes the If see Nothing or False, and
    ''' the getter throws, so callers reach their catch block instead of an Else branch.
    ''' </summary>
    Public ReadOnly Property EstoyConectadoNax As Boolean
        Get
            If Nax?.StrActiveX?.EnlaceValido Then
                Return True
            Else
                Throw New Exception("¡No conectado a a3ERP!")
            End If
        End Get
    End Property

    ''' <summary>
    ''' Reading this can show the "No conectado" alert as a side effect, because it first evaluates
    ''' EstoyConectado. It returns True only when a company is connected and DbSistema.Connect()
    ''' succeeds. A Nothing anywhere in the chain counts as False.
    ''' </summary>
    Public ReadOnly Property EstoyConectadoSistema As Boolean
        Get
            If EstoyConectado Then
                If NXE?.StrNax?.StrActiveX?.DbSistema?.Connect() Then
                    Return True
                Else
                    Return False
                End If
            Else
                Return False
            End If
        End Get
    End Property

    ''' <summary>
    ''' Like EstoyConectadoNax, this either returns True or throws, so it acts as a guard rather
    ''' than a test.
    ''' </summary>
    Public ReadOnly Property EstoyConectadoDb As Boolean
        Get
            If NXE?.DbEmpresa Is Nothing Then Throw New Exception("Conexión a la base de datos de a3ERP incorrecta")
            Return True
        End Get
    End Property

    ''' <summary>
    ''' Each read that finds no connection pops an alert. Calling it twice in a row therefore shows
    ''' the alert twice.
    ''' </summary>
    Public ReadOnly Property EstoyConectado As Boolean
        Get
            If Not (Nax IsNot Nothing AndAlso Nax.StrActiveX IsNot Nothing) OrElse Not Nax.StrActiveX.EmpresaConectada Then
                Alerts.Show("Docus", "No conectado")
                Return False
            Else
                Return True
            End If
        End Get
    End Property

    ''' <summary>
    ''' A null EditValue maps to an empty string, which CambiarEmpresa treats as "do nothing".
    ''' </summary>
    Public ReadOnly Property EmpresaSeleccionada As String
        Get
            If CoEmpresa.EditValue Is Nothing Then
                Return ""
            Else
                Return CoEmpresa.EditValue.ToString
            End If
        End Get
    End Property

#End Region

#Region " Plantilla de formulario "

    ''' <summary>
    ''' Sets _shown only after the saved position has been restored. FormClosing uses that flag to
    ''' avoid saving a position the form never applied.
    ''' </summary>
    Private Sub FrmMain_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        Try
            Forms.Position.Read(Me, , True)
            _shown = True
        Catch ex As Exception
            Alerts.Show(ex)
        End Try
    End Sub

    Private Sub FrmMain_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Try
            If _shown Then
                Forms.Position.Save(Me)
            End If

            'Si no estoy conectado el sistema se cierra lentamente. (Kaspersky)
            CerrarConexiones()
            ' Pauses for 300 ms after the title is repainted, giving the disconnect time to settle
            ' before the form closes.
            Me.Text = "Finalizando aplicación..."
            Refresh()
            SL.Sistema.Pausa(300)

        Catch ex As Exception
            Util.DarAlerta(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Clears the combo first, so a failed connection leaves an empty list. If the link is missing,
    ''' EstoyConectadoNax throws and the catch shows the error.
    ''' </summary>
    Private Function RellenaMenuEmpresas(menu As DevExpress.XtraBars.BarEditItem) As Boolean
        Try
            Editors.ComboBox.Clear(menu)
            If EstoyConectadoNax Then
                CoEmpresa.Enabled = True
                'Hay conexión correcta con un A3
                Dim lista = Nax?.StrActiveX.ListaEmpresas
                If lista IsNot Nothing Then
                    ComboRellenar(menu, lista, False, "", False, False, True)
                End If
            Else
                CoEmpresa.Enabled = False
            End If

        Catch ex As Exception
            Util.MostrarError(ex)
        End Try
    End Function

    ''' <summary>
    ''' ColocarEstado writes the active company back into CoEmpresa, which raises this event again.
    ''' The case-insensitive comparison turns that echo into a no-op instead of a reconnect loop.
    ''' When nothing is connected, an empty selection reaches CambiarEmpresa, which ignores it.
    ''' </summary>
    Private Sub CoEmpresa_EditValueChanged(sender As Object, e As EventArgs) Handles CoEmpresa.EditValueChanged
        Try
            If Not EmpresaSeleccionada.Equals(Nax?.StrActiveX.EmpresaActiva, StringComparison.CurrentCultureIgnoreCase) Then
                CambiarEmpresa(EmpresaSeleccionada)
            End If
        Catch ex As Exception
            Util.MostrarError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Relleno del menú de empresas en un menú desplegable
    ''' </summary>
    Private Function RellenaMenuEmpresas(menu As System.Windows.Forms.ToolStripDropDownButton) As Boolean
        ' Overload of the combo version, for a ToolStrip dropdown. It adds one clickable item per
        ' company, and each item's text is the company name that EmpresaMenuItem_Click passes on.
        Try
            menu.DropDownItems.Clear()
            Dim empresas = Nax?.StrActiveX.ListaEmpresas
            If empresas IsNot Nothing Then
                For i = 0 To empresas.GetUpperBound(0)
                    Dim item = menu.DropDownItems.Add(empresas(i))
                    AddHandler item.Click, AddressOf EmpresaMenuItem_Click
                Next
            End If

        Catch ex As Exception
            Util.MostrarError(ex)
        End Try
    End Function

    ''' <summary>
    ''' The sender's Text is the company name set in RellenaMenuEmpresas, so no extra lookup is
    ''' needed.
    ''' </summary>
    Private Sub EmpresaMenuItem_Click(sender As System.Object, e As System.EventArgs)
        Try
            Dim empresaElegida = CType(sender, System.Windows.Forms.ToolStripMenuItem).Text
            CambiarEmpresa(empresaElegida)
        Catch ex As Exception
            Util.MostrarError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Routes a company request. Re-selecting the active company reconnects it through
    ''' ReconectarNax. Any other company goes through ConectarTodo and is then verified against the
    ''' combo, which ColocarEstado has just refreshed.
    ''' </summary>
    Private Function CambiarEmpresa(empresa As String) As Boolean
        If empresa <> "" Then
            Me.Text = "...conectando " & empresa
            Refresh()

            ' Refreshes NXE's cache before the switch, whichever branch follows.
            NXE?.ActualizarCache()

            If NXE IsNot Nothing AndAlso empresa = NXE.StrNax?.StrActiveX?.EmpresaActiva Then
                ReconectarNax()
            Else
                ConectarTodo(empresa)
                ' Example: requesting "EMP2" when the connection fails leaves CoEmpresa empty
                ' after ColocarEstado. The mismatch then shows the message, closes everything and
                ' redraws the disconnected state.
                If EmpresaSeleccionada.ToUpper <> empresa.ToUpper Then
                    MsgBox("No se ha podido conectar a la empresa " & empresa)
                    CerrarConexiones()
                    ColocarEstado()
                End If
            End If
        End If
    End Function

    ''' <summary>
    ''' Opens or switches the connection and returns whether a company ended up connected. If an
    ''' exception is caught, the error is shown and the function returns its default False.
    ''' </summary>
    Private Function ConectarTodo(Optional empresa As String = "") As Boolean
        Try
            Logger.Debug($"FrmMain.ConectarTodo({empresa})")
            ' Clears the database caption first so that a stale value is not shown during the
            ' switch.
            BBaseDatos.EditValue = Nothing

            'por defecto la empresa leída
            If String.IsNullOrWhiteSpace(empresa) Then
                ' An empty or blank argument falls back to the company stored in the Docus
                ' settings.
                empresa = _d.A3Erp_Company
            End If

            'Conectar NE de DocusOCR
            If NXE Is Nothing Then
                ' First connection, or the first one after CerrarConexiones cleared _nxe: a new
                ' __NE is built from the stored credentials and options, with the OCR check flag
                ' fixed to False.
                Dim user As String = _d.A3Erp_User
                Dim pass As String = _d.A3Erp_Password
                Dim force As Boolean = _d.A3Erp_ForceLogin
                Dim onlyAccounting As Boolean = _d.A3Erp_OnlyAccounting
                Dim defaultArticleColumn As String = _d.A3Erp_DefaultArticleColumn
                Dim CheckOCR As Boolean = False
                Dim suppliersUseFirstRefArticle As Boolean = _d.A3Erp_SuppliersUseFirstRefArticle
                _nxe = New __NE(user, pass, force, empresa, onlyAccounting, defaultArticleColumn, CheckOCR, suppliersUseFirstRefArticle)
            Else
                'Reconectar self NE
                Nax.StrActiveX.CambiarEmpresa(empresa)
            End If

            'Estado de la conexión
            ColocarEstado()

            ' The result comes from the ActiveX link itself rather than from ColocarEstado, so it
            ' reflects the actual company connection.
            If Nax IsNot Nothing AndAlso Nax.StrActiveX IsNot Nothing Then
                Return Nax.StrActiveX.EmpresaConectada
            Else
                Return False
            End If
        Catch ex As Exception
            Util.MostrarError(ex)
        End Try
    End Function

    ''' <summary>
    ''' Disconnects by switching to an empty company, then switches back to the one that was active.
    ''' </summary>
    Private Function ReconectarNax() As Boolean
        Dim empSel As String
        ' The Finally block calls ColocarEstado after both success and failure, including when an
        ' exception is caught.
        Try
            empSel = NXE?.StrNax?.StrActiveX?.EmpresaActiva
            ' A blank active company is replaced by the literal "[Select]" before reconnecting.
            If String.IsNullOrWhiteSpace(empSel) Then empSel = "[Select]"
            'desconectar
            NXE?.StrNax.StrActiveX.CambiarEmpresa("")
            'conectar
            If NXE?.StrNax.StrActiveX.CambiarEmpresa(empSel) Then
                Alerts.Show("OK", $"Conectado a {NXE?.StrNax?.StrActiveX?.EmpresaActiva}")
                Return True

            Else
                Alerts.Show("****** ERROR *******", $"ERROR conectando a {empSel}")
                Return False
            End If
        Catch ex As Exception
            Alerts.Show(ex)
            Return False
        Finally
            'Establecer el estado de la conexión
            ColocarEstado()
        End Try
    End Function


    ''' <summary>
    ''' Besides disconnecting, this sets _nxe to Nothing, which makes the next ConectarTodo
    ''' construct a new __NE instead of reusing the old one. It does not update the status display
    ''' itself.
    ''' </summary>
    Private Function CerrarConexiones() As Boolean
        Try
            Me.Text = "Cerrando conexiones...."
            Refresh()

            NXE?.Desconectar()
            SL.Sistema.Pausa(300)
            _nxe = Nothing
            Return True
        Catch ex As Exception
            Util.DarAlerta(ex)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Captures the active company before the dialog opens, because the dialog may hand back a
    ''' different NXE. ConectarTodo then reconnects that company using the new object.
    ''' </summary>
    Public Function MostrarPantallaConfiguracion() As Boolean
        Try

            Dim empresa As String = NXE?.StrNax?.StrActiveX?.EmpresaActiva
            '******* MOSTRAR PANTALLA *******' 
            Dim opcionesConfiguracion = New FConfiguracion(_d, NXE)
            Dim resultado = opcionesConfiguracion.ShowDialog()

            ' On OK, the dialog's NXE replaces the current one. If it is Nothing, ConectarTodo
            ' builds a fresh __NE; otherwise it switches company on it. A failed reconnect falls
            ' through and returns the default False.
            If resultado = DialogResult.OK Then
                'Conectar con la nueva configuración
                _nxe = opcionesConfiguracion.NXE
                If ConectarTodo(empresa) Then
                    Return True
                End If
            Else
                ' Cancelling counts as success, since nothing has changed.
                Return True
            End If

        Catch ex As Exception
            Util.MostrarError(ex)
        End Try
    End Function

    ''' <summary>
    ''' Establece el estado de la conexión en la barra de estado, en los menús y en el título del formulario
    ''' </summary>
    Private Function ColocarEstado() As Boolean
        ' Refreshes captions, colours, enabled items and the title from the current connection. It
        ' always ends up showing one of two states: fully usable or disconnected.
        Try
            Logger.Debug("Colocando barra de estado")
            Me.Text = "Colocando estado..."
            Refresh()
            Dim conectadoSistema As Boolean
            ' First test: the system database. If this fails, the database caption and the cache
            ' button are hidden.
            If EstoyConectadoSistema Then
                conectadoSistema = True
                Me.BSI_DB.Caption = "Conectado"
                Me.BBaseDatos.Visibility = BarItemVisibility.Always
                Me.BBI_ActualizarCache.Visibility = BarItemVisibility.Always
                Me.BSI_DB.ItemAppearance.Normal.ForeColor = System.Drawing.Color.DarkGreen
            Else
                conectadoSistema = False
                Me.BSI_DB.Caption = "Sin conexión"
                Me.BSI_DB.ItemAppearance.Normal.ForeColor = System.Drawing.Color.Red
                Me.BBaseDatos.Visibility = BarItemVisibility.Never
                Me.BBI_ActualizarCache.Visibility = BarItemVisibility.Never
            End If

            ' Second test: the link. An invalid link forces the disconnected state even when the
            ' system database connected.
            If Nax?.StrActiveX?.EnlaceValido Then
                TUsuario.EditValue = Nax.StrActiveX.Usuario
                Me.BSI_Nax.ItemAppearance.Normal.ForeColor = System.Drawing.Color.DarkGreen
                CoEmpresa.EditValue = NXE?.StrNax?.StrActiveX?.EmpresaActiva
                Me.CoEmpresa.ItemAppearance.Normal.ForeColor = System.Drawing.Color.DarkGreen
                CoEmpresa.Enabled = True
            Else
                TUsuario.EditValue = ""
                Me.BSI_Nax.ItemAppearance.Normal.ForeColor = System.Drawing.Color.Red
                CoEmpresa.EditValue = ""
                Me.CoEmpresa.ItemAppearance.Normal.ForeColor = System.Drawing.Color.Red
                CoEmpresa.Enabled = False
                conectadoSistema = False
            End If

            ' Closes open MDI children, such as the portfolio form, when the connection is lost,
            ' so they do not keep working against a dead connection.
            If Not conectadoSistema Then
                'Cerrar pantallas
                For Each control In Me.MdiChildren
                    control.Close()
                Next
            End If
            BBI_ClientesA3.Enabled = conectadoSistema
            BBI_ProveedoresA3.Enabled = conectadoSistema
            BBI_ArticulosA3.Enabled = conectadoSistema
            BSI_DatosBasicosA3.Enabled = conectadoSistema
            BBI_CuentasA3.Enabled = conectadoSistema
            BBI_BancosA3.Enabled = conectadoSistema
            BBI_FormasPagoA3.Enabled = conectadoSistema
            BBI_DocPagoA3.Enabled = conectadoSistema
            BBI_Cartera.Enabled = conectadoSistema

            'En la barra ribbon
            BBI_SeleccionarEmpresa.Enabled = conectadoSistema
            BBI_ActualizarCache.Enabled = conectadoSistema
            BBI_AsientoLiquidacion.Enabled = conectadoSistema
            BBI_ImportarDocumentos.Enabled = conectadoSistema
            BSI_ImportarOtros.Enabled = conectadoSistema
            BBI_ImportarBuzones.Enabled = conectadoSistema
            BBI_ImportarBuzonClientes.Enabled = conectadoSistema
            BBI_ImportarBuzonProveedores.Enabled = conectadoSistema
            BBI_ImportarBuzonArticulos.Enabled = conectadoSistema
            BBI_ImportarAsientos.Enabled = conectadoSistema
            BBI_ImportarCartera.Enabled = conectadoSistema
            BBI_ImportarFacturas.Enabled = conectadoSistema

            ' Example title: the version, then " - ", then either the active company or "(Revise
            ' configuración)".
            Dim l As String = "DocusOCR " & My.Application.Info.Version.ToString & " - "
            If conectadoSistema Then
                Me.Text = l & Nax.StrActiveX?.EmpresaActiva
            Else
                Me.Text = l & "(Revise configuración)"
            End If

            ' The database name is shown only while a company is active.
            If String.IsNullOrWhiteSpace(Nax?.StrActiveX?.EmpresaActiva) Then
                BBaseDatos.EditValue = Nothing
            Else
                BBaseDatos.EditValue = Nax.StrActiveX.BaseDatos
            End If
            Logger.Debug("Fin barra de estado")
            Return True
        Catch ex As Exception
            Alerts.Show(ex)
        End Try
    End Function

#End Region

#Region " Menaje de bienvenida "

    ''' <summary>
    ''' Shows the splash form modally, with its constructor flag set to True.
    ''' </summary>
    Private Sub BBI_AcercaDe_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BBI_AcercaDe.ItemClick
        Try
            Dim formularioBienvenida As New SplashScreenOCR(True)
            formularioBienvenida.ShowDialog()
        Catch ex As Exception
            Util.MostrarError(ex)
        End Try
    End Sub

    Private Sub BBI_Ayuda_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BBI_Ayuda.ItemClick
        Try
            ' Looks for the help PDF next to the executable. A missing file becomes an alert that
            ' shows the full path.
            Dim pathAyuda = My.Application.Info.DirectoryPath & "\DocusOCR.pdf"
            If IO.File.Exists(pathAyuda) Then
                SW.Sistema.EjecutarArchivo(pathAyuda, "")
            Else
                Throw New Exception("Archivo no encontrado:" & vbCrLf & pathAyuda)
            End If
        Catch ex As Exception
            Util.DarAlerta(ex)
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' Opens the portfolio screen as an MDI child, which ColocarEstado closes on disconnect. If not
    ''' connected, EstoyConectado has already shown its alert and nothing opens.
    ''' </summary>
    Private Sub BBI_Cartera_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BBI_Cartera.ItemClick
        Try
            If EstoyConectado Then
                Dim formCartera = New StrA3.FormStrCartera(NXE.StrNax, NXE.DbEmpresa)
                formCartera.MdiParent = Me
                formCartera.Show()
            End If
        Catch ex As Exception
            Util.DarAlerta(ex)
        End Try
    End Sub

#Region "Menús de integración con Satty "

    Private Sub BBI_AsientoLiquidacion_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BBI_AsientoLiquidacion.ItemClick
        Try
            ' No connection check is made here. The ribbon item is enabled only while
            ' ColocarEstado reports a connection, and a null Nax ends in the catch.
            Nax.PantallaAsientoLiquidacion(NXE.DbEmpresa)
        Catch ex As Exception
            Util.MostrarError(ex)
        End Try
    End Sub

#Region "Menaje de bienvenida "

    Private Sub BBI_Clientes_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BBI_ClientesA3.ItemClick

        Try
            If EstoyConectadoNax Then

                ' The returned Boolean tells whether the list window was shown. Only then does the
                ' code try to host it.
                Dim mostrado = Nax.ClientesNexusLista

                If mostrado Then
                    EstablecerFormPadre("Clientes", "Clientes")
                End If

            Else
                Throw New Exception("No está conectado correctamente")
            End If
        Catch ex As Exception
            Util.DarAlerta(ex)
        End Try

    End Sub

    ''' <summary>
    ''' When BCI_TryMDI is checked, this finds an external top-level window by its exact caption and
    ''' reparents it into this form. It returns True whenever the option is on, even if no window
    ''' matched. It returns False when the option is off or on any exception.
    ''' </summary>
    Private Function EstablecerFormPadre(childFormCaption As String, auxFormCaption As String) As Boolean
        Try
            If BCI_TryMDI.Checked Then
                ' Example: "{Alias} - Selección de Proveedores" becomes "<NifEmpresa> - Selección
                ' de Proveedores". "Clientes" has no placeholder and stays unchanged.
                Dim alias1 = Nax.StrActiveX.Tables.DatosEmpTable.NifEmpresa
                childFormCaption = childFormCaption.Replace("{Alias}", alias1)
                ' Passing Nothing as the class name makes FindWindow match on the window title
                ' alone.
                Dim hwndA3EProc As IntPtr = __WinApiVentanas.FindWindow(Nothing, childFormCaption)
                ' A zero handle means no window with that caption exists, so nothing is
                ' reparented.
                If hwndA3EProc.ToInt32 > 0 Then
                    __WinApiVentanas.__EstablecerFormPadre(auxFormCaption, hwndA3EProc, Me)
                End If
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Unlike the customers handler, this one does not throw its own message when disconnected.
    ''' EstoyConectadoNax throws, and the catch shows that error as an alert.
    ''' </summary>
    Private Sub BBI_Proveedores_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BBI_ProveedoresA3.ItemClick
        Try
            If EstoyConectadoNax Then
                If Nax.ProveedoresNexusLista Then
                    EstablecerFormPadre("{Alias} - Selección de Proveedores", "Proveedores")
                End If
            End If
        Catch ex As Exception
            Util.DarAlerta(ex)
        End Try
    End Sub

#End Region

#End Region

#Region " Constructor "

    ''' <summary>
    ''' Only builds the designer controls. No connection is opened in the constructor.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

#End Region

End Class

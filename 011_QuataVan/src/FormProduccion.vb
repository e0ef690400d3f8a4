' Hosts the production module as a ribbon-driven MDI window whose behaviour depends on the start
' action given to the constructor. In single-screen modes it opens that one screen modally and
' then closes itself. In the other modes it stays open with some ribbon items hidden. The stored
' production object is handed to every child form, maintenance screen and grid, which is what
' links all the handlers together. Load fills the status bar and dispatches on the start action,
' and the same action later picks the order-list filter and decides whether the window position is
' saved on close. Handler errors are mostly caught and shown through SW.Util.MostrarError rather
' than propagated.
Imports StrPedido
Imports EcmPlc
Imports StrTrazaApi
Imports VALRITO.Types
Imports QuataVan.__QuataVan


Public Class FormProduccion

	''' <summary>
	''' Start mode chosen by the caller. It drives the dispatch in Load, the filter in BBI_Ordenes
	''' and whether FormClosing saves the position. Principal is the constructor default.
	''' </summary>
	Public Enum AccionesInicio
		Principal
		EntradaTransformacion
		Encajado
		PaletizadoAutomatico
		Enfardado
		Parte
		Despiece
		Trabucado
	End Enum

	''' <summary>
	''' Production object shared by every handler. It is the source of Core data, Db and the
	''' WinPantalla screens.
	''' </summary>
	Private _strProd As __QuataVan
	Private _accionInicio As AccionesInicio

	''' <summary>
	''' The shared constructor runs once before the first instance is created, so skins are
	''' registered and form skinning is enabled before InitializeComponent builds any form of this
	''' type.
	''' </summary>
	Shared Sub New()
		DevExpress.UserSkins.BonusSkins.Register()
		DevExpress.Skins.SkinManager.EnableFormSkins()
	End Sub

	''' <summary>
	''' InitializeComponent must run before the fields are assigned and before Load touches the
	''' ribbon items and status captions.
	''' </summary>
	Sub New(strProd_ As __QuataVan, Optional accionInicio_ As AccionesInicio = AccionesInicio.Principal)
		Me.InitializeComponent()
		_strProd = strProd_
		_accionInicio = accionInicio_
	End Sub

	Private Sub FormProduccion_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
		Try
			' The position is saved only in Principal mode, and any exception while saving is
			' discarded so the form can always close.
			If _accionInicio = AccionesInicio.Principal Then DxFW.Forms.Position.Save(Me, "", Nothing, Nothing, Nothing, "")
		Catch ex As Exception
		End Try
	End Sub

	Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load

		Try

			' With no production object, only the workstation caption changes to the no-connection
			' text, and the other captions keep their designer values.
			If _strProd Is Nothing Then
				BSI_Puesto.Caption = "**** Sin conexión ****"
			Else
				BSI_Empresa.Caption = "Empresa: " & _strProd.Core.CompanyCode
				BSI_Delegacion.Caption = "Delegación: " & _strProd.Core.CompanyBranchCode
				BSI_Puesto.Caption = "Puesto: " & _strProd.Core.WorkStationCode
				' The null-conditional chain yields Nothing when there is no authentication or
				' user, and concatenating Nothing leaves just "Usuario: ".
				BSI_Usuario.Caption = "Usuario: " & _strProd.Core.Authentication?.User?.UserCode
				BSI_Perfil.Caption = "Perfil: " & _strProd.Core.AppProfileCode
			End If


			' The first five cases run one screen, modally or through a WinPantalla call, and then
			' close this host. Despiece, Trabucado and Principal keep the host open and adjust
			' which ribbon items are visible for that mode.
			Select Case _accionInicio

				Case AccionesInicio.EntradaTransformacion
					Dim frm As New FEntradaTransformacion(_strProd, False)
					frm.ShowDialog()
					' Close is reached only after the modal dialog returns, so the host disappears
					' once the user leaves that screen.
					Me.Close()

				Case AccionesInicio.Encajado
					_strProd.WinPantallaEncajado("", False, Nothing)
					Me.Close()

				Case AccionesInicio.PaletizadoAutomatico
					Dim frm As New FrmPaletizadoAutomatico(_strProd)
					frm.ShowDialog()
					Me.Close()

				Case AccionesInicio.Enfardado
					IniciarEnfardado()
					Me.Close()

				Case AccionesInicio.Parte
					Dim frm As New FParteProduccion(_strProd, "", "")
					frm.ShowDialog()
					Me.Close()

				Case AccionesInicio.Despiece
					RibbonPageGroupOT.Visible = False
					BBI_Detalle.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
					BBI_NuevaOrdenCorte.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
					BBI_NuevaOrdenTrabucado.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
					RibbonPageProcesosCYE.Visible = False

					Call SW.Form.Posicion.Recuperar(Me, "", True)

				Case AccionesInicio.Trabucado
					BBI_NuevaOrdenDespiece.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
					BBI_NuevaOrdenCorte.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
					RibbonPageProcesosCYE.Visible = False

					Call SW.Form.Posicion.Recuperar(Me, "", True)

				' Covers Principal. Despiece and trabucado order creation are hidden, and
				' FProcesoCYE opens at once as an MDI child inside this form.
				Case Else

					BBI_NuevaOrdenDespiece.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
					BBI_NuevaOrdenTrabucado.Visibility = DevExpress.XtraBars.BarItemVisibility.Never

					Call SW.Form.Posicion.Recuperar(Me, "", True)

					Dim frm As New FProcesoCYE(_strProd)
					frm.MdiParent = Me
					frm.Show()
			End Select


		Catch ex As Exception
			SW.Util.MostrarError(ex, "")
		End Try

	End Sub

	Private Sub BBI_Ordenes_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BBI_Ordenes.ItemClick
		Try

			' The filter follows the start mode. For example, Despiece gives
			' OP.TipoOrden='Despiece' and Principal gives 'Corte'. Any mode without an order type,
			' such as Encajado, passes an empty string.
			Dim filtro As String
			Select Case _accionInicio
				Case AccionesInicio.Despiece
					filtro = "OP.TipoOrden='Despiece'"

				Case AccionesInicio.Principal
					filtro = "OP.TipoOrden='Corte'"

				Case AccionesInicio.Trabucado
					filtro = "OP.TipoOrden='Trabucado'"

				Case Else
					filtro = ""
			End Select

			_strProd.OrdenesProd.WinPantallaMaestro(Me, filtro, False)

		Catch ex As Exception
			SW.Util.MostrarError(ex, "")
		End Try

	End Sub

	Private Sub BBI_NuevaOrdenCorte_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BBI_NuevaOrdenCorte.ItemClick
		_strProd.WinPantallaNuevaOrdenCorte()
	End Sub

	Private Sub BarButtonItemOrdenesTrabajo_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BBI_OrdenesTrabajo.ItemClick
		Try
			_strProd.OrdenesTrabajo.WinPantallaMaestro(Me, "", False)
		Catch ex As Exception
			SW.Util.MostrarError(ex, "")
		End Try
	End Sub

	Private Sub BBI_SecuenciarOT_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BBI_SecuenciarOT.ItemClick

		Try
			' Opened as an MDI child, not modally, so several secuencing windows can stay open
			' alongside other children.
			Dim f As New FSecuenciarOT(_strProd)
			f.MdiParent = Me
			f.Show()

		Catch ex As Exception
			SW.Util.MostrarError(ex, "")
		End Try

	End Sub

	Private Sub BBI_EntradaTransformacion_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BBI_EntradaTransformacion.ItemClick
		Try
			Dim f As New FEntradaTransformacion(_strProd, False)
			f.ShowDialog()
		Catch ex As Exception
			SW.Util.MostrarError(ex, "")
		End Try
	End Sub

	Private Sub BBI_ListadoMateriaPrima_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BBI_ListadoMateriaPrima.ItemClick

		Try
			Dim frm As New FMateriaPrima(_strProd)
			frm.MdiParent = Me
			frm.Show()

		Catch ex As Exception
			SW.Util.MostrarError(ex, "")
		End Try

	End Sub

	''' <summary>
	''' Returns True after the dialog closes and False after the error is shown. Both Load and the
	''' Enfardado button ignore this result.
	''' </summary>
	Private Function IniciarEnfardado() As Boolean
		Try
			Dim frm As New FEnfardado(_strProd)
			frm.ShowDialog()

			Return True
		Catch ex As Exception
			SW.Util.MostrarError(ex, "")

			Return False
		End Try
	End Function

	''' <summary>
	''' Same pattern as IniciarEnfardado but for FPesajePalets, reached only from the PesajePalets
	''' button.
	''' </summary>
	Private Function IniciarPesajeManual() As Boolean

		Try
			Dim f As New FPesajePalets(_strProd, "", False)
			f.ShowDialog()

			Return True
		Catch ex As Exception
			SW.Util.MostrarError(ex, "")
			Return False
		End Try
	End Function

	Private Sub BBI_Enfardado_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BBI_Enfardado.ItemClick
		Try
			' The current state is remembered so the host can be minimized while the modal dialog
			' runs and then restored. On error it returns to Normal instead of the remembered
			' state.
			Dim winState As System.Windows.Forms.FormWindowState
			winState = Me.WindowState
			Me.WindowState = System.Windows.Forms.FormWindowState.Minimized
			IniciarEnfardado()
			Me.WindowState = winState

		Catch ex As Exception
			SW.Util.MostrarError(ex, "")
			Me.WindowState = FormWindowState.Normal
		End Try
	End Sub

	Private Sub BBI_Encajado_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BBI_Encajado.ItemClick
		_strProd.WinPantallaEncajado("", False, Nothing)
	End Sub

	Private Sub BBI_TiposPrevision_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BBI_TiposPrevision.ItemClick
		Try
			_strProd.Core.Empresa.Prevision.TiposPrevision.WinPantallaMaestro(Me, "", False)
		Catch ex As Exception
			SW.Util.MostrarError(ex, "")
		End Try
	End Sub

	Private Sub BBI_Prevision_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BBI_Prevision.ItemClick
		Try
			Dim sql As String

			sql = "SELECT * FROM CYE_Prevision"
			' Lists every row of CYE_Prevision with no filter, read through the production
			' object's Db, with this form as the owner.
			StrDX.XtraGridManager.MostrarGrid_Listado("Previsiones", sql, "", _strProd.Db, "", "CYE_ListaPrevisiones", "Defecto", False, Me, StrDX.XtraGridManager.TiposControles.Grid)

		Catch ex As Exception
			SW.Util.MostrarError(ex, "")
		End Try
	End Sub

	Private Sub BBI_Pedidos_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BBI_Pedidos.ItemClick
		Try
			Dim sql As String

			sql = "SELECT * FROM CYE_Pedidos"
			' Same generic grid call as the prevision list, here over every row of CYE_Pedidos.
			StrDX.XtraGridManager.MostrarGrid_Listado("Pedidos", sql, "", _strProd.Db, "", "CYE_ListaPedidos", "Defecto", False, Me, StrDX.XtraGridManager.TiposControles.Grid)

		Catch ex As Exception
			SW.Util.MostrarError(ex, "")
		End Try
	End Sub

	Private Sub BBI_Detalle_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BBI_Detalle.ItemClick
		Try
			_strProd.OrdenesProd.WinPantallaListaDetalle(Me)
		Catch ex As Exception
			SW.Util.MostrarError(ex, "")
		End Try
	End Sub

	Private Sub BBI_GraficoLineas_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BBI_GraficoLineas.ItemClick
		Try
			' The graph form receives only the database object, not the whole production object.
			Dim f As New FGraficoProduccion(_strProd.Db)
			f.MdiParent = Me
			f.Show()


		Catch ex As Exception
			SW.Util.MostrarError(ex, "")
		End Try
	End Sub

	Private Sub BBI_PesajePalets_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BBI_PesajePalets.ItemClick
		IniciarPesajeManual()
	End Sub

	Private Sub BSI_Empresa_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BSI_Empresa.ItemClick
		Try
			Dim clave As String = ""
			Dim resp As Boolean

			' The key prompt must be accepted and the uppercased input must equal the fixed value
			' before the connection string is shown. Any exception here is swallowed without a
			' message.
			resp = SW.Util.StrInputBox("Clave SYSTEM", clave, False, False, "", False, False, False, True, False)
			If resp Then
				If clave.ToUpper = "<CLAVE_SYSTEM>" Then
					Dim msg As String

					msg = "Conexión:" & _strProd.Db.ConnectionString

					msg = msg & vbCrLf & _strProd.Db.ConnectionString

					MsgBox(msg)

				End If
			End If

		Catch ex As Exception

		End Try

	End Sub

	Private Sub BBI_NuevaOrdenDespiece_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BBI_NuevaOrdenDespiece.ItemClick
		_strProd.WinPantallaNuevaDespiece()
	End Sub

	Private Sub BBI_Lotes_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BBI_Lotes.ItemClick
		Try
			' Lot and glued-lot maintenance are both reached through
			' Core.Empresa.Produccion.Lotes, not through the production object's own members.
			_strProd.Core.Empresa.Produccion.Lotes.WinPantallaMaestro(Me, "", False)
		Catch ex As Exception
			SW.Util.MostrarError(ex, "")
		End Try
	End Sub

	Private Sub BBI_Encolado_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BBI_Encolado.ItemClick
		Try
			_strProd.Core.Empresa.Produccion.Lotes.LotesEncolados.WinPantallaMaestro(Me, "", False)
		Catch ex As Exception
			SW.Util.MostrarError(ex, "")
		End Try
	End Sub

	Private Sub BBI_PaletizadoAutomatico_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BBI_PaletizadoAutomatico.ItemClick
		Try
			' The host is hidden while the palletizing screen runs and made visible again on both
			' the success and error paths.
			Me.Visible = False
			_strProd.WinPantallaPaletizadoAutomatico()
			Me.Visible = True
		Catch ex As Exception
			Me.Visible = True
			SW.Util.MostrarError(ex, "")
		End Try
	End Sub

	Private Sub BBI_MateriaPrima_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BBI_MateriaPrima.ItemClick
		_strProd.WinPantallaPlanMateriaPrima(Me)
	End Sub

	Private Sub BBI_NuevaOrdenTrabucado_ItemClick( sender As Object,  e AS DevExpress.XtraBars.ItemClickEventArgs ) Handles BBI_NuevaOrdenTrabucado.ItemClick
		_strProd.WinPantallaNuevaOrdenTrabucado()
	End Sub
End Class

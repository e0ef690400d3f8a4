<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormProduccion
    Inherits DevExpress.XtraEditors.XtraForm

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormProduccion))
		Me.ApplicationMenu1 = New DevExpress.XtraBars.Ribbon.ApplicationMenu(Me.components)
		Me.RibbonControl1 = New DevExpress.XtraBars.Ribbon.RibbonControl()
		Me.BBI_Ordenes = New DevExpress.XtraBars.BarButtonItem()
		Me.BBI_NuevaOrdenDespiece = New DevExpress.XtraBars.BarButtonItem()
		Me.BBI_NuevaOrdenCorte = New DevExpress.XtraBars.BarButtonItem()
		Me.BBI_OrdenesTrabajo = New DevExpress.XtraBars.BarButtonItem()
		Me.BBI_GenerarOT = New DevExpress.XtraBars.BarButtonItem()
		Me.BBI_SecuenciarOT = New DevExpress.XtraBars.BarButtonItem()
		Me.BBI_EntradaTransformacion = New DevExpress.XtraBars.BarButtonItem()
		Me.BBI_Encajado = New DevExpress.XtraBars.BarButtonItem()
		Me.BBI_CambiarUbicacion = New DevExpress.XtraBars.BarButtonItem()
		Me.BBI_Enfardado = New DevExpress.XtraBars.BarButtonItem()
		Me.BBI_MateriaPrima = New DevExpress.XtraBars.BarButtonItem()
		Me.BBI_ListadoMateriaPrima = New DevExpress.XtraBars.BarButtonItem()
		Me.BBI_Prevision = New DevExpress.XtraBars.BarButtonItem()
		Me.BBI_TiposPrevision = New DevExpress.XtraBars.BarButtonItem()
		Me.BSI_Puesto = New DevExpress.XtraBars.BarStaticItem()
		Me.BBI_Pedidos = New DevExpress.XtraBars.BarButtonItem()
		Me.BBI_Detalle = New DevExpress.XtraBars.BarButtonItem()
		Me.BBI_GraficoLineas = New DevExpress.XtraBars.BarButtonItem()
		Me.BBI_PesajePalets = New DevExpress.XtraBars.BarButtonItem()
		Me.BSI_Empresa = New DevExpress.XtraBars.BarStaticItem()
		Me.BSI_Delegacion = New DevExpress.XtraBars.BarStaticItem()
		Me.BSI_Usuario = New DevExpress.XtraBars.BarStaticItem()
		Me.BSI_Perfil = New DevExpress.XtraBars.BarStaticItem()
		Me.BBI_Lotes = New DevExpress.XtraBars.BarButtonItem()
		Me.BBI_Encolado = New DevExpress.XtraBars.BarButtonItem()
		Me.BBI_PaletizadoAutomatico = New DevExpress.XtraBars.BarButtonItem()
		Me.BBI_NuevaOrdenTrabucado = New DevExpress.XtraBars.BarButtonItem()
		Me.RibbonPageFicheros = New DevExpress.XtraBars.Ribbon.RibbonPage()
		Me.RibbonPageGroupPrevision = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
		Me.RibbonPageGroupOrdenes = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
		Me.RibbonPageGroupOT = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
		Me.RibbonPageProcesosCYE = New DevExpress.XtraBars.Ribbon.RibbonPage()
		Me.RibbonPageGroupMP = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
		Me.RibbonPageGroupOperaciones = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
		Me.RibbonPageGroup3 = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
		Me.RibbonPageGroupLotes = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
		Me.RibbonStatusBar1 = New DevExpress.XtraBars.Ribbon.RibbonStatusBar()
		Me.DocumentManager1 = New DevExpress.XtraBars.Docking2010.DocumentManager(Me.components)
		Me.TabbedView1 = New DevExpress.XtraBars.Docking2010.Views.Tabbed.TabbedView(Me.components)
		Me.RibbonPageGroup1 = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
		Me.RibbonPageGroupMateriaPrima = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
		Me.BarButtonItem1 = New DevExpress.XtraBars.BarButtonItem()
		CType(Me.ApplicationMenu1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.RibbonControl1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.DocumentManager1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.TabbedView1, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'ApplicationMenu1
		'
		Me.ApplicationMenu1.Name = "ApplicationMenu1"
		Me.ApplicationMenu1.Ribbon = Me.RibbonControl1
		'
		'RibbonControl1
		'
		Me.RibbonControl1.ApplicationButtonDropDownControl = Me.ApplicationMenu1
		Me.RibbonControl1.ExpandCollapseItem.Id = 0
		Me.RibbonControl1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.RibbonControl1.ExpandCollapseItem, Me.RibbonControl1.SearchEditItem, Me.BBI_Ordenes, Me.BBI_NuevaOrdenDespiece, Me.BBI_NuevaOrdenCorte, Me.BBI_OrdenesTrabajo, Me.BBI_GenerarOT, Me.BBI_SecuenciarOT, Me.BBI_EntradaTransformacion, Me.BBI_Encajado, Me.BBI_CambiarUbicacion, Me.BBI_Enfardado, Me.BBI_MateriaPrima, Me.BBI_ListadoMateriaPrima, Me.BBI_Prevision, Me.BBI_TiposPrevision, Me.BSI_Puesto, Me.BBI_Pedidos, Me.BBI_Detalle, Me.BBI_GraficoLineas, Me.BBI_PesajePalets, Me.BSI_Empresa, Me.BSI_Delegacion, Me.BSI_Usuario, Me.BSI_Perfil, Me.BBI_Lotes, Me.BBI_Encolado, Me.BBI_PaletizadoAutomatico, Me.BBI_NuevaOrdenTrabucado})
		Me.RibbonControl1.Location = New System.Drawing.Point(0, 0)
		Me.RibbonControl1.MaxItemId = 68
		Me.RibbonControl1.Name = "RibbonControl1"
		Me.RibbonControl1.Pages.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPage() {Me.RibbonPageFicheros, Me.RibbonPageProcesosCYE})
		Me.RibbonControl1.Size = New System.Drawing.Size(1362, 150)
		Me.RibbonControl1.StatusBar = Me.RibbonStatusBar1
		'
		'BBI_Ordenes
		'
		Me.BBI_Ordenes.Caption = "Órdenes de producción"
		Me.BBI_Ordenes.Id = 4
		Me.BBI_Ordenes.ImageOptions.Image = CType(resources.GetObject("BBI_Ordenes.ImageOptions.Image"), System.Drawing.Image)
		Me.BBI_Ordenes.ImageOptions.LargeImage = CType(resources.GetObject("BBI_Ordenes.ImageOptions.LargeImage"), System.Drawing.Image)
		Me.BBI_Ordenes.Name = "BBI_Ordenes"
		'
		'BBI_NuevaOrdenDespiece
		'
		Me.BBI_NuevaOrdenDespiece.Caption = "Nueva orden de despiece"
		Me.BBI_NuevaOrdenDespiece.Id = 9
		Me.BBI_NuevaOrdenDespiece.ImageOptions.Image = CType(resources.GetObject("BBI_NuevaOrdenDespiece.ImageOptions.Image"), System.Drawing.Image)
		Me.BBI_NuevaOrdenDespiece.ImageOptions.LargeImage = CType(resources.GetObject("BBI_NuevaOrdenDespiece.ImageOptions.LargeImage"), System.Drawing.Image)
		Me.BBI_NuevaOrdenDespiece.Name = "BBI_NuevaOrdenDespiece"
		'
		'BBI_NuevaOrdenCorte
		'
		Me.BBI_NuevaOrdenCorte.Caption = "Nueva orden de corte y envasado"
		Me.BBI_NuevaOrdenCorte.Id = 10
		Me.BBI_NuevaOrdenCorte.ImageOptions.Image = CType(resources.GetObject("BBI_NuevaOrdenCorte.ImageOptions.Image"), System.Drawing.Image)
		Me.BBI_NuevaOrdenCorte.ImageOptions.LargeImage = CType(resources.GetObject("BBI_NuevaOrdenCorte.ImageOptions.LargeImage"), System.Drawing.Image)
		Me.BBI_NuevaOrdenCorte.Name = "BBI_NuevaOrdenCorte"
		'
		'BBI_OrdenesTrabajo
		'
		Me.BBI_OrdenesTrabajo.Caption = "Órdenes de trabajo"
		Me.BBI_OrdenesTrabajo.Id = 11
		Me.BBI_OrdenesTrabajo.ImageOptions.Image = CType(resources.GetObject("BBI_OrdenesTrabajo.ImageOptions.Image"), System.Drawing.Image)
		Me.BBI_OrdenesTrabajo.ImageOptions.LargeImage = CType(resources.GetObject("BBI_OrdenesTrabajo.ImageOptions.LargeImage"), System.Drawing.Image)
		Me.BBI_OrdenesTrabajo.Name = "BBI_OrdenesTrabajo"
		'
		'BBI_GenerarOT
		'
		Me.BBI_GenerarOT.Caption = "Generar O.T."
		Me.BBI_GenerarOT.Id = 12
		Me.BBI_GenerarOT.ImageOptions.Image = CType(resources.GetObject("BBI_GenerarOT.ImageOptions.Image"), System.Drawing.Image)
		Me.BBI_GenerarOT.ImageOptions.LargeImage = CType(resources.GetObject("BBI_GenerarOT.ImageOptions.LargeImage"), System.Drawing.Image)
		Me.BBI_GenerarOT.Name = "BBI_GenerarOT"
		Me.BBI_GenerarOT.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
		'
		'BBI_SecuenciarOT
		'
		Me.BBI_SecuenciarOT.Caption = "Secuenciar O.T."
		Me.BBI_SecuenciarOT.Id = 13
		Me.BBI_SecuenciarOT.ImageOptions.Image = CType(resources.GetObject("BBI_SecuenciarOT.ImageOptions.Image"), System.Drawing.Image)
		Me.BBI_SecuenciarOT.ImageOptions.LargeImage = CType(resources.GetObject("BBI_SecuenciarOT.ImageOptions.LargeImage"), System.Drawing.Image)
		Me.BBI_SecuenciarOT.Name = "BBI_SecuenciarOT"
		'
		'BBI_EntradaTransformacion
		'
		Me.BBI_EntradaTransformacion.Caption = "Entrada a transformación"
		Me.BBI_EntradaTransformacion.Id = 14
		Me.BBI_EntradaTransformacion.ImageOptions.Image = CType(resources.GetObject("BBI_EntradaTransformacion.ImageOptions.Image"), System.Drawing.Image)
		Me.BBI_EntradaTransformacion.ImageOptions.LargeImage = CType(resources.GetObject("BBI_EntradaTransformacion.ImageOptions.LargeImage"), System.Drawing.Image)
		Me.BBI_EntradaTransformacion.Name = "BBI_EntradaTransformacion"
		'
		'BBI_Encajado
		'
		Me.BBI_Encajado.Caption = "Encajado"
		Me.BBI_Encajado.Id = 15
		Me.BBI_Encajado.ImageOptions.Image = CType(resources.GetObject("BBI_Encajado.ImageOptions.Image"), System.Drawing.Image)
		Me.BBI_Encajado.ImageOptions.LargeImage = CType(resources.GetObject("BBI_Encajado.ImageOptions.LargeImage"), System.Drawing.Image)
		Me.BBI_Encajado.Name = "BBI_Encajado"
		'
		'BBI_CambiarUbicacion
		'
		Me.BBI_CambiarUbicacion.Caption = "Cambios de ubicación"
		Me.BBI_CambiarUbicacion.Id = 18
		Me.BBI_CambiarUbicacion.Name = "BBI_CambiarUbicacion"
		'
		'BBI_Enfardado
		'
		Me.BBI_Enfardado.Caption = "Enfardado, pesaje y etiquetado"
		Me.BBI_Enfardado.Id = 20
		Me.BBI_Enfardado.ImageOptions.Image = CType(resources.GetObject("BBI_Enfardado.ImageOptions.Image"), System.Drawing.Image)
		Me.BBI_Enfardado.ImageOptions.LargeImage = CType(resources.GetObject("BBI_Enfardado.ImageOptions.LargeImage"), System.Drawing.Image)
		Me.BBI_Enfardado.Name = "BBI_Enfardado"
		'
		'BBI_MateriaPrima
		'
		Me.BBI_MateriaPrima.Caption = "Materia prima"
		Me.BBI_MateriaPrima.Id = 24
		Me.BBI_MateriaPrima.Name = "BBI_MateriaPrima"
		'
		'BBI_ListadoMateriaPrima
		'
		Me.BBI_ListadoMateriaPrima.Caption = "Materia prima"
		Me.BBI_ListadoMateriaPrima.Id = 26
		Me.BBI_ListadoMateriaPrima.ImageOptions.Image = CType(resources.GetObject("BBI_ListadoMateriaPrima.ImageOptions.Image"), System.Drawing.Image)
		Me.BBI_ListadoMateriaPrima.ImageOptions.LargeImage = CType(resources.GetObject("BBI_ListadoMateriaPrima.ImageOptions.LargeImage"), System.Drawing.Image)
		Me.BBI_ListadoMateriaPrima.Name = "BBI_ListadoMateriaPrima"
		'
		'BBI_Prevision
		'
		Me.BBI_Prevision.Caption = "Previsión"
		Me.BBI_Prevision.Id = 31
		Me.BBI_Prevision.Name = "BBI_Prevision"
		'
		'BBI_TiposPrevision
		'
		Me.BBI_TiposPrevision.Caption = "Tipos de previsión"
		Me.BBI_TiposPrevision.Id = 32
		Me.BBI_TiposPrevision.Name = "BBI_TiposPrevision"
		'
		'BSI_Puesto
		'
		Me.BSI_Puesto.Caption = "Puesto"
		Me.BSI_Puesto.Id = 35
		Me.BSI_Puesto.Name = "BSI_Puesto"
		'
		'BBI_Pedidos
		'
		Me.BBI_Pedidos.Caption = "Pedidos"
		Me.BBI_Pedidos.Id = 36
		Me.BBI_Pedidos.Name = "BBI_Pedidos"
		'
		'BBI_Detalle
		'
		Me.BBI_Detalle.Caption = "Previsiones y pedidos"
		Me.BBI_Detalle.Id = 37
		Me.BBI_Detalle.ImageOptions.Image = CType(resources.GetObject("BBI_Detalle.ImageOptions.Image"), System.Drawing.Image)
		Me.BBI_Detalle.ImageOptions.LargeImage = CType(resources.GetObject("BBI_Detalle.ImageOptions.LargeImage"), System.Drawing.Image)
		Me.BBI_Detalle.Name = "BBI_Detalle"
		'
		'BBI_GraficoLineas
		'
		Me.BBI_GraficoLineas.Caption = "Líneas"
		Me.BBI_GraficoLineas.Id = 44
		Me.BBI_GraficoLineas.ImageOptions.Image = CType(resources.GetObject("BBI_GraficoLineas.ImageOptions.Image"), System.Drawing.Image)
		Me.BBI_GraficoLineas.ImageOptions.LargeImage = CType(resources.GetObject("BBI_GraficoLineas.ImageOptions.LargeImage"), System.Drawing.Image)
		Me.BBI_GraficoLineas.Name = "BBI_GraficoLineas"
		'
		'BBI_PesajePalets
		'
		Me.BBI_PesajePalets.Caption = "Pesaje y etiquetado manual"
		Me.BBI_PesajePalets.Id = 45
		Me.BBI_PesajePalets.ImageOptions.Image = CType(resources.GetObject("BBI_PesajePalets.ImageOptions.Image"), System.Drawing.Image)
		Me.BBI_PesajePalets.ImageOptions.LargeImage = CType(resources.GetObject("BBI_PesajePalets.ImageOptions.LargeImage"), System.Drawing.Image)
		Me.BBI_PesajePalets.Name = "BBI_PesajePalets"
		'
		'BSI_Empresa
		'
		Me.BSI_Empresa.Caption = "Empresa"
		Me.BSI_Empresa.Id = 46
		Me.BSI_Empresa.Name = "BSI_Empresa"
		'
		'BSI_Delegacion
		'
		Me.BSI_Delegacion.Caption = "Delegación"
		Me.BSI_Delegacion.Id = 47
		Me.BSI_Delegacion.Name = "BSI_Delegacion"
		'
		'BSI_Usuario
		'
		Me.BSI_Usuario.Caption = "Usuario"
		Me.BSI_Usuario.Id = 48
		Me.BSI_Usuario.Name = "BSI_Usuario"
		'
		'BSI_Perfil
		'
		Me.BSI_Perfil.Caption = "Perfil"
		Me.BSI_Perfil.Id = 49
		Me.BSI_Perfil.Name = "BSI_Perfil"
		'
		'BBI_Lotes
		'
		Me.BBI_Lotes.Caption = "Lotes"
		Me.BBI_Lotes.Id = 54
		Me.BBI_Lotes.Name = "BBI_Lotes"
		'
		'BBI_Encolado
		'
		Me.BBI_Encolado.Caption = "Encolado"
		Me.BBI_Encolado.Id = 57
		Me.BBI_Encolado.Name = "BBI_Encolado"
		'
		'BBI_PaletizadoAutomatico
		'
		Me.BBI_PaletizadoAutomatico.Caption = "Paletizado automático"
		Me.BBI_PaletizadoAutomatico.Id = 63
		Me.BBI_PaletizadoAutomatico.ImageOptions.Image = CType(resources.GetObject("BBI_PaletizadoAutomatico.ImageOptions.Image"), System.Drawing.Image)
		Me.BBI_PaletizadoAutomatico.ImageOptions.LargeImage = CType(resources.GetObject("BBI_PaletizadoAutomatico.ImageOptions.LargeImage"), System.Drawing.Image)
		Me.BBI_PaletizadoAutomatico.Name = "BBI_PaletizadoAutomatico"
		'
		'BBI_NuevaOrdenTrabucado
		'
		Me.BBI_NuevaOrdenTrabucado.Caption = "Nueva orden de trabucado"
		Me.BBI_NuevaOrdenTrabucado.Id = 67
		Me.BBI_NuevaOrdenTrabucado.ImageOptions.Image = CType(resources.GetObject("BBI_NuevaOrdenTrabucado.ImageOptions.Image"), System.Drawing.Image)
		Me.BBI_NuevaOrdenTrabucado.ImageOptions.LargeImage = CType(resources.GetObject("BBI_NuevaOrdenTrabucado.ImageOptions.LargeImage"), System.Drawing.Image)
		Me.BBI_NuevaOrdenTrabucado.Name = "BBI_NuevaOrdenTrabucado"
		'
		'RibbonPageFicheros
		'
		Me.RibbonPageFicheros.Groups.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPageGroup() {Me.RibbonPageGroupPrevision, Me.RibbonPageGroupOrdenes, Me.RibbonPageGroupOT})
		Me.RibbonPageFicheros.Name = "RibbonPageFicheros"
		Me.RibbonPageFicheros.Text = "Procedimientos"
		'
		'RibbonPageGroupPrevision
		'
		Me.RibbonPageGroupPrevision.ItemLinks.Add(Me.BBI_TiposPrevision)
		Me.RibbonPageGroupPrevision.ItemLinks.Add(Me.BBI_Prevision)
		Me.RibbonPageGroupPrevision.ItemLinks.Add(Me.BBI_Pedidos)
		Me.RibbonPageGroupPrevision.Name = "RibbonPageGroupPrevision"
		Me.RibbonPageGroupPrevision.Text = "Pedidos y previsiones"
		'
		'RibbonPageGroupOrdenes
		'
		Me.RibbonPageGroupOrdenes.ItemLinks.Add(Me.BBI_Detalle)
		Me.RibbonPageGroupOrdenes.ItemLinks.Add(Me.BBI_NuevaOrdenDespiece)
		Me.RibbonPageGroupOrdenes.ItemLinks.Add(Me.BBI_NuevaOrdenCorte)
		Me.RibbonPageGroupOrdenes.ItemLinks.Add(Me.BBI_NuevaOrdenTrabucado)
		Me.RibbonPageGroupOrdenes.ItemLinks.Add(Me.BBI_Ordenes)
		Me.RibbonPageGroupOrdenes.Name = "RibbonPageGroupOrdenes"
		Me.RibbonPageGroupOrdenes.Text = "Órdenes de producción"
		'
		'RibbonPageGroupOT
		'
		Me.RibbonPageGroupOT.ItemLinks.Add(Me.BBI_GenerarOT)
		Me.RibbonPageGroupOT.ItemLinks.Add(Me.BBI_OrdenesTrabajo)
		Me.RibbonPageGroupOT.ItemLinks.Add(Me.BBI_SecuenciarOT)
		Me.RibbonPageGroupOT.Name = "RibbonPageGroupOT"
		Me.RibbonPageGroupOT.Text = "Ordenes de trabajo"
		'
		'RibbonPageProcesosCYE
		'
		Me.RibbonPageProcesosCYE.Groups.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPageGroup() {Me.RibbonPageGroupMP, Me.RibbonPageGroupOperaciones, Me.RibbonPageGroup3, Me.RibbonPageGroupLotes})
		Me.RibbonPageProcesosCYE.Name = "RibbonPageProcesosCYE"
		Me.RibbonPageProcesosCYE.Text = "Procesos CYE"
		'
		'RibbonPageGroupMP
		'
		Me.RibbonPageGroupMP.ItemLinks.Add(Me.BBI_MateriaPrima)
		Me.RibbonPageGroupMP.ItemLinks.Add(Me.BBI_ListadoMateriaPrima)
		Me.RibbonPageGroupMP.Name = "RibbonPageGroupMP"
		Me.RibbonPageGroupMP.Text = "Materia prima"
		'
		'RibbonPageGroupOperaciones
		'
		Me.RibbonPageGroupOperaciones.ItemLinks.Add(Me.BBI_EntradaTransformacion)
		Me.RibbonPageGroupOperaciones.ItemLinks.Add(Me.BBI_Encajado)
		Me.RibbonPageGroupOperaciones.ItemLinks.Add(Me.BBI_PaletizadoAutomatico)
		Me.RibbonPageGroupOperaciones.ItemLinks.Add(Me.BBI_Enfardado)
		Me.RibbonPageGroupOperaciones.ItemLinks.Add(Me.BBI_PesajePalets)
		Me.RibbonPageGroupOperaciones.Name = "RibbonPageGroupOperaciones"
		Me.RibbonPageGroupOperaciones.Text = "Operaciones básicas sala"
		'
		'RibbonPageGroup3
		'
		Me.RibbonPageGroup3.ItemLinks.Add(Me.BBI_GraficoLineas)
		Me.RibbonPageGroup3.Name = "RibbonPageGroup3"
		Me.RibbonPageGroup3.Text = "Seguimiento"
		'
		'RibbonPageGroupLotes
		'
		Me.RibbonPageGroupLotes.ItemLinks.Add(Me.BBI_Lotes)
		Me.RibbonPageGroupLotes.ItemLinks.Add(Me.BBI_Encolado)
		Me.RibbonPageGroupLotes.Name = "RibbonPageGroupLotes"
		Me.RibbonPageGroupLotes.Text = "Lotes"
		'
		'RibbonStatusBar1
		'
		Me.RibbonStatusBar1.ItemLinks.Add(Me.BSI_Empresa)
		Me.RibbonStatusBar1.ItemLinks.Add(Me.BSI_Delegacion)
		Me.RibbonStatusBar1.ItemLinks.Add(Me.BSI_Puesto)
		Me.RibbonStatusBar1.ItemLinks.Add(Me.BSI_Usuario)
		Me.RibbonStatusBar1.ItemLinks.Add(Me.BSI_Perfil)
		Me.RibbonStatusBar1.Location = New System.Drawing.Point(0, 783)
		Me.RibbonStatusBar1.Name = "RibbonStatusBar1"
		Me.RibbonStatusBar1.Ribbon = Me.RibbonControl1
		Me.RibbonStatusBar1.Size = New System.Drawing.Size(1362, 27)
		'
		'DocumentManager1
		'
		Me.DocumentManager1.MdiParent = Me
		Me.DocumentManager1.MenuManager = Me.RibbonControl1
		Me.DocumentManager1.View = Me.TabbedView1
		Me.DocumentManager1.ViewCollection.AddRange(New DevExpress.XtraBars.Docking2010.Views.BaseView() {Me.TabbedView1})
		'
		'RibbonPageGroup1
		'
		Me.RibbonPageGroup1.Name = "RibbonPageGroup1"
		Me.RibbonPageGroup1.Text = "Plantillas"
		'
		'RibbonPageGroupMateriaPrima
		'
		Me.RibbonPageGroupMateriaPrima.ItemLinks.Add(Me.BBI_ListadoMateriaPrima)
		Me.RibbonPageGroupMateriaPrima.Name = "RibbonPageGroupMateriaPrima"
		Me.RibbonPageGroupMateriaPrima.Text = "Materia prima"
		'
		'BarButtonItem1
		'
		Me.BarButtonItem1.Caption = "Enviar datos a etiquetadoras"
		Me.BarButtonItem1.Id = 28
		Me.BarButtonItem1.ImageOptions.Image = CType(resources.GetObject("BarButtonItem1.ImageOptions.Image"), System.Drawing.Image)
		Me.BarButtonItem1.ImageOptions.LargeImage = CType(resources.GetObject("BarButtonItem1.ImageOptions.LargeImage"), System.Drawing.Image)
		Me.BarButtonItem1.Name = "BarButtonItem1"
		Me.BarButtonItem1.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
		'
		'FormProduccion
		'
		Me.ClientSize = New System.Drawing.Size(1362, 810)
		Me.Controls.Add(Me.RibbonControl1)
		Me.Controls.Add(Me.RibbonStatusBar1)
		Me.IsMdiContainer = True
		Me.Name = "FormProduccion"
		Me.Text = "STR - Producción"
		CType(Me.ApplicationMenu1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.RibbonControl1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.DocumentManager1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.TabbedView1, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub

    Friend WithEvents ApplicationMenu1 As DevExpress.XtraBars.Ribbon.ApplicationMenu
    Friend WithEvents RibbonControl1 As DevExpress.XtraBars.Ribbon.RibbonControl
    Friend WithEvents RibbonPageFicheros As DevExpress.XtraBars.Ribbon.RibbonPage
    Friend WithEvents RibbonStatusBar1 As DevExpress.XtraBars.Ribbon.RibbonStatusBar
    Friend WithEvents DocumentManager1 As DevExpress.XtraBars.Docking2010.DocumentManager
    Friend WithEvents TabbedView1 As DevExpress.XtraBars.Docking2010.Views.Tabbed.TabbedView
    Friend WithEvents RibbonPageGroup1 As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents BBI_Ordenes As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents RibbonPageGroupOrdenes As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents BBI_NuevaOrdenDespiece As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BBI_NuevaOrdenCorte As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BBI_OrdenesTrabajo As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents RibbonPageGroupOT As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents BBI_GenerarOT As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BBI_SecuenciarOT As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BBI_EntradaTransformacion As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BBI_Encajado As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BBI_CambiarUbicacion As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents RibbonPageGroupOperaciones As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents BBI_Enfardado As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BBI_MateriaPrima As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BBI_ListadoMateriaPrima As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents RibbonPageGroupPrevision As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents BBI_Prevision As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BBI_TiposPrevision As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BSI_Puesto As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents BBI_Pedidos As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BBI_Detalle As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents RibbonPageProcesosCYE As DevExpress.XtraBars.Ribbon.RibbonPage
    Friend WithEvents RibbonPageGroupMP As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents RibbonPageGroupMateriaPrima As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents BBI_GraficoLineas As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents RibbonPageGroup3 As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents BBI_PesajePalets As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BSI_Empresa As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents BSI_Delegacion As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents BSI_Usuario As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents BSI_Perfil As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents BarButtonItem1 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BBI_Lotes As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents RibbonPageGroupLotes As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents BBI_Encolado As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BBI_PaletizadoAutomatico As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BBI_NuevaOrdenTrabucado As DevExpress.XtraBars.BarButtonItem
End Class

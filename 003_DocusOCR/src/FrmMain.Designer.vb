Partial Class FrmMain
    Inherits DevExpress.XtraBars.Ribbon.RibbonForm

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.RibbonControl = New DevExpress.XtraBars.Ribbon.RibbonControl()
        Me.BarButtonItemDocs = New DevExpress.XtraBars.BarButtonItem()
        Me.BBI_NuevoDoc = New DevExpress.XtraBars.BarButtonItem()
        Me.BBI_AIAgent = New DevExpress.XtraBars.BarButtonItem()
        Me.BBI_ImportarDocumentos = New DevExpress.XtraBars.BarButtonItem()
        Me.BBI_ImportarAsientos = New DevExpress.XtraBars.BarButtonItem()
        Me.BBI_ImportarCartera = New DevExpress.XtraBars.BarButtonItem()
        Me.BBI_ImportarFacturas = New DevExpress.XtraBars.BarButtonItem()
        Me.BSI_ImportarOtros = New DevExpress.XtraBars.BarSubItem()
        Me.BBI_ImportarBuzonClientes = New DevExpress.XtraBars.BarButtonItem()
        Me.BBI_ImportarBuzonProveedores = New DevExpress.XtraBars.BarButtonItem()
        Me.BBI_ImportarBuzonArticulos = New DevExpress.XtraBars.BarButtonItem()
        Me.BBI_ImportarBuzones = New DevExpress.XtraBars.BarButtonItem()
        Me.BBI_ExpedicionesLector = New DevExpress.XtraBars.BarButtonItem()
        Me.BBI_Setup = New DevExpress.XtraBars.BarButtonItem()
        Me.BBI_Salir = New DevExpress.XtraBars.BarButtonItem()
        Me.BBI_SeleccionarEmpresa = New DevExpress.XtraBars.BarButtonItem()
        Me.BBI_ReconectarNax = New DevExpress.XtraBars.BarButtonItem()
        Me.BBI_ActualizarCache = New DevExpress.XtraBars.BarButtonItem()
        Me.BBI_ClientesA3 = New DevExpress.XtraBars.BarButtonItem()
        Me.BBI_ProveedoresA3 = New DevExpress.XtraBars.BarButtonItem()
        Me.BBI_ArticulosA3 = New DevExpress.XtraBars.BarButtonItem()
        Me.BSI_DatosBasicosA3 = New DevExpress.XtraBars.BarSubItem()
        Me.BBI_CuentasA3 = New DevExpress.XtraBars.BarButtonItem()
        Me.BBI_BancosA3 = New DevExpress.XtraBars.BarButtonItem()
        Me.BBI_FormasPagoA3 = New DevExpress.XtraBars.BarButtonItem()
        Me.BBI_DocPagoA3 = New DevExpress.XtraBars.BarButtonItem()
        Me.BBI_Cartera = New DevExpress.XtraBars.BarButtonItem()
        Me.BBI_AsientoLiquidacion = New DevExpress.XtraBars.BarButtonItem()
        Me.BBI_Asientos = New DevExpress.XtraBars.BarButtonItem()
        Me.BBI_OfeC = New DevExpress.XtraBars.BarButtonItem()
        Me.BBI_PedC = New DevExpress.XtraBars.BarButtonItem()
        Me.BBI_AlbC = New DevExpress.XtraBars.BarButtonItem()
        Me.BBI_FraC = New DevExpress.XtraBars.BarButtonItem()
        Me.BBI_DepC = New DevExpress.XtraBars.BarButtonItem()
        Me.BBI_OfeV = New DevExpress.XtraBars.BarButtonItem()
        Me.BBI_PedV = New DevExpress.XtraBars.BarButtonItem()
        Me.BBI_AlbV = New DevExpress.XtraBars.BarButtonItem()
        Me.BBI_FraV = New DevExpress.XtraBars.BarButtonItem()
        Me.BBI_DepV = New DevExpress.XtraBars.BarButtonItem()
        Me.BBI_ReportDesigner = New DevExpress.XtraBars.BarButtonItem()
        Me.BBI_Excelerator = New DevExpress.XtraBars.BarButtonItem()
        Me.BBI_BlocNotas = New DevExpress.XtraBars.BarButtonItem()
        Me.BBI_StrOffice = New DevExpress.XtraBars.BarButtonItem()
        Me.BBI_Square = New DevExpress.XtraBars.BarButtonItem()
        Me.BBI_StrText = New DevExpress.XtraBars.BarButtonItem()
        Me.BBI_StrPdf = New DevExpress.XtraBars.BarButtonItem()
        Me.BBI_StrVnc = New DevExpress.XtraBars.BarButtonItem()
        Me.BBI_ActivarLog = New DevExpress.XtraBars.BarButtonItem()
        Me.BCI_TryMDI = New DevExpress.XtraBars.BarCheckItem()
        Me.SkinDropDownButtonItem1 = New DevExpress.XtraBars.SkinDropDownButtonItem()
        Me.SkinPaletteDropDownButtonItem1 = New DevExpress.XtraBars.SkinPaletteDropDownButtonItem()
        Me.BBI_AcercaDe = New DevExpress.XtraBars.BarButtonItem()
        Me.BBI_Ayuda = New DevExpress.XtraBars.BarButtonItem()
        Me.BBI_Contrato = New DevExpress.XtraBars.BarButtonItem()
        Me.BBI_SattyAdminPanel = New DevExpress.XtraBars.BarButtonItem()
        Me.BSI_DB = New DevExpress.XtraBars.BarStaticItem()
        Me.BBaseDatos = New DevExpress.XtraBars.BarEditItem()
        Me.CoEmpresa = New DevExpress.XtraBars.BarEditItem()
        Me.TUsuario = New DevExpress.XtraBars.BarEditItem()
        Me.BSI_Nax = New DevExpress.XtraBars.BarStaticItem()
        Me.LSatty = New DevExpress.XtraBars.BarStaticItem()
        Me.RepositoryItemButtonEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit()
        Me.RepositoryItemComboBox1 = New DevExpress.XtraEditors.Repository.RepositoryItemComboBox()
        Me.RepositoryItemButtonEdit2 = New DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit()
        Me.RepositoryItemHypertextLabel1 = New DevExpress.XtraEditors.Repository.RepositoryItemHypertextLabel()
        Me.RepositoryItemHyperLinkEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemHyperLinkEdit()
        Me.RibbonPage1 = New DevExpress.XtraBars.Ribbon.RibbonPage()
        Me.RibbonPageGroupDoc = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.RibbonPageGroupImportar = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.RibbonPageGroupA3Otros = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.RibbonPageGroupUtilities = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.RibbonPageGroup5 = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.RibbonPageGroupStrOffice = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.RibbonPageGroupSetup = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.RibbonPageGroupSalir = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.RibbonPageA3Erp = New DevExpress.XtraBars.Ribbon.RibbonPage()
        Me.RibbonPageGroupSeleccion = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.RibbonPageGroupMaestrosA3erp = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.RibbonPageGroupCarteraA3erp = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.RibbonPageGroup3 = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.RibbonPageGroup1 = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.RibbonPageGroupDocV = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.RibbonPageGroup2 = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.RibbonPageVista = New DevExpress.XtraBars.Ribbon.RibbonPage()
        Me.RibbonPageGroupSkin = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.RibbonPageGroup4 = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.RibbonPageAyuda = New DevExpress.XtraBars.Ribbon.RibbonPage()
        Me.RibbonPageGroupInformacion = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.RibbonPageGroup6 = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.RibbonPageOculto = New DevExpress.XtraBars.Ribbon.RibbonPage()
        Me.RibbonPageGroupOfficeOculto = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.RibbonStatusBar = New DevExpress.XtraBars.Ribbon.RibbonStatusBar()
        Me.PopupMenuOffice = New DevExpress.XtraBars.PopupMenu(Me.components)
        Me.DocumentManager1 = New DevExpress.XtraBars.Docking2010.DocumentManager(Me.components)
        Me.TabbedView1 = New DevExpress.XtraBars.Docking2010.Views.Tabbed.TabbedView(Me.components)
        CType(Me.RibbonControl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemButtonEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemComboBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemButtonEdit2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemHypertextLabel1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemHyperLinkEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PopupMenuOffice, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DocumentManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TabbedView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'RibbonControl
        '
        Me.RibbonControl.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.BarButtonItemDocs, Me.BBI_NuevoDoc, Me.BBI_AIAgent, Me.BBI_ImportarDocumentos, Me.BBI_ImportarAsientos, Me.BBI_ImportarCartera, Me.BBI_ImportarFacturas, Me.BSI_ImportarOtros, Me.BBI_ImportarBuzonClientes, Me.BBI_ImportarBuzonProveedores, Me.BBI_ImportarBuzonArticulos, Me.BBI_ImportarBuzones, Me.BBI_ExpedicionesLector, Me.BBI_Setup, Me.BBI_Salir, Me.BBI_SeleccionarEmpresa, Me.BBI_ReconectarNax, Me.BBI_ActualizarCache, Me.BBI_ClientesA3, Me.BBI_ProveedoresA3, Me.BBI_ArticulosA3, Me.BSI_DatosBasicosA3, Me.BBI_CuentasA3, Me.BBI_BancosA3, Me.BBI_FormasPagoA3, Me.BBI_DocPagoA3, Me.BBI_Cartera, Me.BBI_AsientoLiquidacion, Me.BBI_Asientos, Me.BBI_OfeC, Me.BBI_PedC, Me.BBI_AlbC, Me.BBI_FraC, Me.BBI_DepC, Me.BBI_OfeV, Me.BBI_PedV, Me.BBI_AlbV, Me.BBI_FraV, Me.BBI_DepV, Me.BBI_ReportDesigner, Me.BBI_Excelerator, Me.BBI_BlocNotas, Me.BBI_StrOffice, Me.BBI_Square, Me.BBI_StrText, Me.BBI_StrPdf, Me.BBI_StrVnc, Me.BBI_ActivarLog, Me.BCI_TryMDI, Me.SkinDropDownButtonItem1, Me.SkinPaletteDropDownButtonItem1, Me.BBI_AcercaDe, Me.BBI_Ayuda, Me.BBI_Contrato, Me.BBI_SattyAdminPanel, Me.BSI_DB, Me.BBaseDatos, Me.CoEmpresa, Me.TUsuario, Me.BSI_Nax, Me.LSatty})
        Me.RibbonControl.Location = New System.Drawing.Point(0, 0)
        Me.RibbonControl.MaxItemId = 61
        Me.RibbonControl.Name = "RibbonControl"
        Me.RibbonControl.Pages.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPage() {Me.RibbonPage1, Me.RibbonPageA3Erp, Me.RibbonPageVista, Me.RibbonPageAyuda, Me.RibbonPageOculto})
        Me.RibbonControl.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemButtonEdit1, Me.RepositoryItemComboBox1, Me.RepositoryItemButtonEdit2, Me.RepositoryItemHypertextLabel1, Me.RepositoryItemHyperLinkEdit1})
        Me.RibbonControl.Size = New System.Drawing.Size(1100, 150)
        Me.RibbonControl.StatusBar = Me.RibbonStatusBar
        '
        'BarButtonItemDocs
        '
        Me.BarButtonItemDocs.Caption = "Documentos"
        Me.BarButtonItemDocs.Id = 1
        Me.BarButtonItemDocs.Name = "BarButtonItemDocs"
        '
        'BBI_NuevoDoc
        '
        Me.BBI_NuevoDoc.Caption = "Nuevo documento"
        Me.BBI_NuevoDoc.Id = 2
        Me.BBI_NuevoDoc.Name = "BBI_NuevoDoc"
        '
        'BBI_AIAgent
        '
        Me.BBI_AIAgent.Caption = "Docus AI"
        Me.BBI_AIAgent.Id = 3
        Me.BBI_AIAgent.Name = "BBI_AIAgent"
        '
        'BBI_ImportarDocumentos
        '
        Me.BBI_ImportarDocumentos.Caption = "Documentos de Excel"
        Me.BBI_ImportarDocumentos.Id = 4
        Me.BBI_ImportarDocumentos.Name = "BBI_ImportarDocumentos"
        '
        'BBI_ImportarAsientos
        '
        Me.BBI_ImportarAsientos.Caption = "Asientos"
        Me.BBI_ImportarAsientos.Id = 5
        Me.BBI_ImportarAsientos.Name = "BBI_ImportarAsientos"
        '
        'BBI_ImportarCartera
        '
        Me.BBI_ImportarCartera.Caption = "Cartera"
        Me.BBI_ImportarCartera.Id = 6
        Me.BBI_ImportarCartera.Name = "BBI_ImportarCartera"
        '
        'BBI_ImportarFacturas
        '
        Me.BBI_ImportarFacturas.Caption = "Facturas"
        Me.BBI_ImportarFacturas.Id = 7
        Me.BBI_ImportarFacturas.Name = "BBI_ImportarFacturas"
        '
        'BSI_ImportarOtros
        '
        Me.BSI_ImportarOtros.Caption = "Buzón"
        Me.BSI_ImportarOtros.Id = 8
        Me.BSI_ImportarOtros.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.BBI_ImportarBuzonClientes), New DevExpress.XtraBars.LinkPersistInfo(Me.BBI_ImportarBuzonProveedores), New DevExpress.XtraBars.LinkPersistInfo(Me.BBI_ImportarBuzonArticulos), New DevExpress.XtraBars.LinkPersistInfo(Me.BBI_ImportarBuzones)})
        Me.BSI_ImportarOtros.Name = "BSI_ImportarOtros"
        '
        'BBI_ImportarBuzonClientes
        '
        Me.BBI_ImportarBuzonClientes.Caption = "Clientes del buzón"
        Me.BBI_ImportarBuzonClientes.Id = 9
        Me.BBI_ImportarBuzonClientes.Name = "BBI_ImportarBuzonClientes"
        '
        'BBI_ImportarBuzonProveedores
        '
        Me.BBI_ImportarBuzonProveedores.Caption = "Proveedores del buzón"
        Me.BBI_ImportarBuzonProveedores.Id = 10
        Me.BBI_ImportarBuzonProveedores.Name = "BBI_ImportarBuzonProveedores"
        '
        'BBI_ImportarBuzonArticulos
        '
        Me.BBI_ImportarBuzonArticulos.Caption = "Artículos del buzón"
        Me.BBI_ImportarBuzonArticulos.Id = 11
        Me.BBI_ImportarBuzonArticulos.Name = "BBI_ImportarBuzonArticulos"
        '
        'BBI_ImportarBuzones
        '
        Me.BBI_ImportarBuzones.Caption = "Todo el buzón"
        Me.BBI_ImportarBuzones.Id = 12
        Me.BBI_ImportarBuzones.Name = "BBI_ImportarBuzones"
        '
        'BBI_ExpedicionesLector
        '
        Me.BBI_ExpedicionesLector.Caption = "Lector de expediciones"
        Me.BBI_ExpedicionesLector.Id = 13
        Me.BBI_ExpedicionesLector.Name = "BBI_ExpedicionesLector"
        '
        'BBI_Setup
        '
        Me.BBI_Setup.Caption = "Configuración"
        Me.BBI_Setup.Id = 14
        Me.BBI_Setup.Name = "BBI_Setup"
        '
        'BBI_Salir
        '
        Me.BBI_Salir.Caption = "Salir"
        Me.BBI_Salir.Id = 15
        Me.BBI_Salir.Name = "BBI_Salir"
        '
        'BBI_SeleccionarEmpresa
        '
        Me.BBI_SeleccionarEmpresa.Caption = "Seleccionar empresa"
        Me.BBI_SeleccionarEmpresa.Id = 16
        Me.BBI_SeleccionarEmpresa.Name = "BBI_SeleccionarEmpresa"
        '
        'BBI_ReconectarNax
        '
        Me.BBI_ReconectarNax.Caption = "Reconectar"
        Me.BBI_ReconectarNax.Id = 17
        Me.BBI_ReconectarNax.Name = "BBI_ReconectarNax"
        '
        'BBI_ActualizarCache
        '
        Me.BBI_ActualizarCache.Caption = "Actualizar caché"
        Me.BBI_ActualizarCache.Id = 18
        Me.BBI_ActualizarCache.Name = "BBI_ActualizarCache"
        '
        'BBI_ClientesA3
        '
        Me.BBI_ClientesA3.Caption = "Clientes"
        Me.BBI_ClientesA3.Id = 19
        Me.BBI_ClientesA3.Name = "BBI_ClientesA3"
        '
        'BBI_ProveedoresA3
        '
        Me.BBI_ProveedoresA3.Caption = "Proveedores"
        Me.BBI_ProveedoresA3.Id = 20
        Me.BBI_ProveedoresA3.Name = "BBI_ProveedoresA3"
        '
        'BBI_ArticulosA3
        '
        Me.BBI_ArticulosA3.Caption = "Artículos"
        Me.BBI_ArticulosA3.Id = 21
        Me.BBI_ArticulosA3.Name = "BBI_ArticulosA3"
        '
        'BSI_DatosBasicosA3
        '
        Me.BSI_DatosBasicosA3.Caption = "Datos básicos"
        Me.BSI_DatosBasicosA3.Id = 22
        Me.BSI_DatosBasicosA3.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.BBI_CuentasA3), New DevExpress.XtraBars.LinkPersistInfo(Me.BBI_BancosA3), New DevExpress.XtraBars.LinkPersistInfo(Me.BBI_FormasPagoA3), New DevExpress.XtraBars.LinkPersistInfo(Me.BBI_DocPagoA3)})
        Me.BSI_DatosBasicosA3.Name = "BSI_DatosBasicosA3"
        '
        'BBI_CuentasA3
        '
        Me.BBI_CuentasA3.Caption = "Cuentas"
        Me.BBI_CuentasA3.Id = 23
        Me.BBI_CuentasA3.Name = "BBI_CuentasA3"
        '
        'BBI_BancosA3
        '
        Me.BBI_BancosA3.Caption = "Bancos"
        Me.BBI_BancosA3.Id = 24
        Me.BBI_BancosA3.Name = "BBI_BancosA3"
        '
        'BBI_FormasPagoA3
        '
        Me.BBI_FormasPagoA3.Caption = "Formas de pago"
        Me.BBI_FormasPagoA3.Id = 25
        Me.BBI_FormasPagoA3.Name = "BBI_FormasPagoA3"
        '
        'BBI_DocPagoA3
        '
        Me.BBI_DocPagoA3.Caption = "Documentos de pago"
        Me.BBI_DocPagoA3.Id = 26
        Me.BBI_DocPagoA3.Name = "BBI_DocPagoA3"
        '
        'BBI_Cartera
        '
        Me.BBI_Cartera.Caption = "Cartera"
        Me.BBI_Cartera.Id = 27
        Me.BBI_Cartera.Name = "BBI_Cartera"
        '
        'BBI_AsientoLiquidacion
        '
        Me.BBI_AsientoLiquidacion.Caption = "Asiento de liquidación"
        Me.BBI_AsientoLiquidacion.Id = 28
        Me.BBI_AsientoLiquidacion.Name = "BBI_AsientoLiquidacion"
        '
        'BBI_Asientos
        '
        Me.BBI_Asientos.Caption = "Asientos"
        Me.BBI_Asientos.Id = 29
        Me.BBI_Asientos.Name = "BBI_Asientos"
        '
        'BBI_OfeC
        '
        Me.BBI_OfeC.Caption = "Ofertas"
        Me.BBI_OfeC.Id = 30
        Me.BBI_OfeC.Name = "BBI_OfeC"
        '
        'BBI_PedC
        '
        Me.BBI_PedC.Caption = "Pedidos"
        Me.BBI_PedC.Id = 31
        Me.BBI_PedC.Name = "BBI_PedC"
        '
        'BBI_AlbC
        '
        Me.BBI_AlbC.Caption = "Albaranes"
        Me.BBI_AlbC.Id = 32
        Me.BBI_AlbC.Name = "BBI_AlbC"
        '
        'BBI_FraC
        '
        Me.BBI_FraC.Caption = "Facturas"
        Me.BBI_FraC.Id = 33
        Me.BBI_FraC.Name = "BBI_FraC"
        '
        'BBI_DepC
        '
        Me.BBI_DepC.Caption = "Depósitos"
        Me.BBI_DepC.Id = 34
        Me.BBI_DepC.Name = "BBI_DepC"
        '
        'BBI_OfeV
        '
        Me.BBI_OfeV.Caption = "Ofertas"
        Me.BBI_OfeV.Id = 35
        Me.BBI_OfeV.Name = "BBI_OfeV"
        '
        'BBI_PedV
        '
        Me.BBI_PedV.Caption = "Pedidos"
        Me.BBI_PedV.Id = 36
        Me.BBI_PedV.Name = "BBI_PedV"
        '
        'BBI_AlbV
        '
        Me.BBI_AlbV.Caption = "Albaranes"
        Me.BBI_AlbV.Id = 37
        Me.BBI_AlbV.Name = "BBI_AlbV"
        '
        'BBI_FraV
        '
        Me.BBI_FraV.Caption = "Facturas"
        Me.BBI_FraV.Id = 38
        Me.BBI_FraV.Name = "BBI_FraV"
        '
        'BBI_DepV
        '
        Me.BBI_DepV.Caption = "Depósitos"
        Me.BBI_DepV.Id = 39
        Me.BBI_DepV.Name = "BBI_DepV"
        '
        'BBI_ReportDesigner
        '
        Me.BBI_ReportDesigner.Caption = "Diseñador de informes"
        Me.BBI_ReportDesigner.Id = 40
        Me.BBI_ReportDesigner.Name = "BBI_ReportDesigner"
        '
        'BBI_Excelerator
        '
        Me.BBI_Excelerator.Caption = "Excelerator"
        Me.BBI_Excelerator.Id = 41
        Me.BBI_Excelerator.Name = "BBI_Excelerator"
        '
        'BBI_BlocNotas
        '
        Me.BBI_BlocNotas.Caption = "Bloc de notas"
        Me.BBI_BlocNotas.Id = 42
        Me.BBI_BlocNotas.Name = "BBI_BlocNotas"
        '
        'BBI_StrOffice
        '
        Me.BBI_StrOffice.Caption = "Str Office"
        Me.BBI_StrOffice.Id = 43
        Me.BBI_StrOffice.Name = "BBI_StrOffice"
        '
        'BBI_Square
        '
        Me.BBI_Square.Caption = "StrSquare"
        Me.BBI_Square.Id = 44
        Me.BBI_Square.Name = "BBI_Square"
        '
        'BBI_StrText
        '
        Me.BBI_StrText.Caption = "StrText"
        Me.BBI_StrText.Id = 45
        Me.BBI_StrText.Name = "BBI_StrText"
        '
        'BBI_StrPdf
        '
        Me.BBI_StrPdf.Caption = "Visor PDF"
        Me.BBI_StrPdf.Id = 46
        Me.BBI_StrPdf.Name = "BBI_StrPdf"
        '
        'BBI_StrVnc
        '
        Me.BBI_StrVnc.Caption = "StrVnc"
        Me.BBI_StrVnc.Id = 47
        Me.BBI_StrVnc.Name = "BBI_StrVnc"
        '
        'BBI_ActivarLog
        '
        Me.BBI_ActivarLog.Caption = "Ver log"
        Me.BBI_ActivarLog.Id = 48
        Me.BBI_ActivarLog.Name = "BBI_ActivarLog"
        '
        'BCI_TryMDI
        '
        Me.BCI_TryMDI.Caption = "Ventanas de a3ERP dentro"
        Me.BCI_TryMDI.Id = 49
        Me.BCI_TryMDI.Name = "BCI_TryMDI"
        '
        'SkinDropDownButtonItem1
        '
        Me.SkinDropDownButtonItem1.Id = 50
        Me.SkinDropDownButtonItem1.Name = "SkinDropDownButtonItem1"
        '
        'SkinPaletteDropDownButtonItem1
        '
        Me.SkinPaletteDropDownButtonItem1.Id = 51
        Me.SkinPaletteDropDownButtonItem1.Name = "SkinPaletteDropDownButtonItem1"
        '
        'BBI_AcercaDe
        '
        Me.BBI_AcercaDe.Caption = "Acerca de"
        Me.BBI_AcercaDe.Id = 52
        Me.BBI_AcercaDe.Name = "BBI_AcercaDe"
        '
        'BBI_Ayuda
        '
        Me.BBI_Ayuda.Caption = "Ayuda"
        Me.BBI_Ayuda.Id = 53
        Me.BBI_Ayuda.Name = "BBI_Ayuda"
        '
        'BBI_Contrato
        '
        Me.BBI_Contrato.Caption = "Contrato de licencia"
        Me.BBI_Contrato.Id = 54
        Me.BBI_Contrato.Name = "BBI_Contrato"
        '
        'BBI_SattyAdminPanel
        '
        Me.BBI_SattyAdminPanel.Caption = "Licencias (Satty)"
        Me.BBI_SattyAdminPanel.Id = 55
        Me.BBI_SattyAdminPanel.Name = "BBI_SattyAdminPanel"
        '
        'BSI_DB
        '
        Me.BSI_DB.Caption = "Sin conexión"
        Me.BSI_DB.Id = 56
        Me.BSI_DB.Name = "BSI_DB"
        '
        'BBaseDatos
        '
        Me.BBaseDatos.Caption = "Base de datos"
        Me.BBaseDatos.Edit = Me.RepositoryItemButtonEdit1
        Me.BBaseDatos.EditWidth = 150
        Me.BBaseDatos.Id = 57
        Me.BBaseDatos.Name = "BBaseDatos"
        '
        'CoEmpresa
        '
        Me.CoEmpresa.Caption = "Empresa"
        Me.CoEmpresa.Edit = Me.RepositoryItemComboBox1
        Me.CoEmpresa.EditWidth = 150
        Me.CoEmpresa.Id = 58
        Me.CoEmpresa.Name = "CoEmpresa"
        '
        'TUsuario
        '
        Me.TUsuario.Caption = "Usuario"
        Me.TUsuario.Edit = Me.RepositoryItemButtonEdit2
        Me.TUsuario.EditWidth = 100
        Me.TUsuario.Id = 59
        Me.TUsuario.Name = "TUsuario"
        '
        'BSI_Nax
        '
        Me.BSI_Nax.Caption = "a3ERP"
        Me.BSI_Nax.Id = 60
        Me.BSI_Nax.Name = "BSI_Nax"
        '
        'LSatty
        '
        Me.LSatty.Caption = "Docus"
        Me.LSatty.Id = 61
        Me.LSatty.Name = "LSatty"
        '
        'RepositoryItemButtonEdit1
        '
        Me.RepositoryItemButtonEdit1.Name = "RepositoryItemButtonEdit1"
        '
        'RepositoryItemComboBox1
        '
        Me.RepositoryItemComboBox1.Name = "RepositoryItemComboBox1"
        '
        'RepositoryItemButtonEdit2
        '
        Me.RepositoryItemButtonEdit2.Name = "RepositoryItemButtonEdit2"
        '
        'RepositoryItemHypertextLabel1
        '
        Me.RepositoryItemHypertextLabel1.Name = "RepositoryItemHypertextLabel1"
        '
        'RepositoryItemHyperLinkEdit1
        '
        Me.RepositoryItemHyperLinkEdit1.Name = "RepositoryItemHyperLinkEdit1"
        '
        'RibbonPage1
        '
        Me.RibbonPage1.Groups.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPageGroup() {Me.RibbonPageGroupDoc, Me.RibbonPageGroupImportar, Me.RibbonPageGroupA3Otros, Me.RibbonPageGroupUtilities, Me.RibbonPageGroup5, Me.RibbonPageGroupStrOffice, Me.RibbonPageGroupSetup, Me.RibbonPageGroupSalir})
        Me.RibbonPage1.Name = "RibbonPage1"
        Me.RibbonPage1.Text = "Docus"
        '
        'RibbonPageGroupDoc
        '
        Me.RibbonPageGroupDoc.ItemLinks.Add(Me.BBI_NuevoDoc)
        Me.RibbonPageGroupDoc.ItemLinks.Add(Me.BBI_AIAgent)
        Me.RibbonPageGroupDoc.Name = "RibbonPageGroupDoc"
        Me.RibbonPageGroupDoc.Text = "Documentos"
        '
        'RibbonPageGroupImportar
        '
        Me.RibbonPageGroupImportar.ItemLinks.Add(Me.BBI_ImportarDocumentos)
        Me.RibbonPageGroupImportar.ItemLinks.Add(Me.BBI_ImportarAsientos)
        Me.RibbonPageGroupImportar.ItemLinks.Add(Me.BBI_ImportarCartera)
        Me.RibbonPageGroupImportar.ItemLinks.Add(Me.BBI_ImportarFacturas)
        Me.RibbonPageGroupImportar.ItemLinks.Add(Me.BSI_ImportarOtros)
        Me.RibbonPageGroupImportar.Name = "RibbonPageGroupImportar"
        Me.RibbonPageGroupImportar.Text = "Importar"
        '
        'RibbonPageGroupA3Otros
        '
        Me.RibbonPageGroupA3Otros.ItemLinks.Add(Me.BBI_ExpedicionesLector)
        Me.RibbonPageGroupA3Otros.Name = "RibbonPageGroupA3Otros"
        Me.RibbonPageGroupA3Otros.Text = "Expediciones"
        '
        'RibbonPageGroupUtilities
        '
        Me.RibbonPageGroupUtilities.ItemLinks.Add(Me.BBI_ReportDesigner)
        Me.RibbonPageGroupUtilities.ItemLinks.Add(Me.BBI_BlocNotas)
        Me.RibbonPageGroupUtilities.Name = "RibbonPageGroupUtilities"
        Me.RibbonPageGroupUtilities.Text = "Utilidades"
        '
        'RibbonPageGroup5
        '
        Me.RibbonPageGroup5.ItemLinks.Add(Me.BBI_Excelerator)
        Me.RibbonPageGroup5.Name = "RibbonPageGroup5"
        Me.RibbonPageGroup5.Text = "Excel"
        '
        'RibbonPageGroupStrOffice
        '
        Me.RibbonPageGroupStrOffice.ItemLinks.Add(Me.BBI_StrOffice)
        Me.RibbonPageGroupStrOffice.Name = "RibbonPageGroupStrOffice"
        Me.RibbonPageGroupStrOffice.Text = "Str Office"
        '
        'RibbonPageGroupSetup
        '
        Me.RibbonPageGroupSetup.ItemLinks.Add(Me.BBI_Setup)
        Me.RibbonPageGroupSetup.Name = "RibbonPageGroupSetup"
        Me.RibbonPageGroupSetup.Text = "Configuración"
        '
        'RibbonPageGroupSalir
        '
        Me.RibbonPageGroupSalir.ItemLinks.Add(Me.BBI_Salir)
        Me.RibbonPageGroupSalir.Name = "RibbonPageGroupSalir"
        Me.RibbonPageGroupSalir.Text = "Salir"
        '
        'RibbonPageA3Erp
        '
        Me.RibbonPageA3Erp.Groups.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPageGroup() {Me.RibbonPageGroupSeleccion, Me.RibbonPageGroupMaestrosA3erp, Me.RibbonPageGroupCarteraA3erp, Me.RibbonPageGroup3, Me.RibbonPageGroup1, Me.RibbonPageGroupDocV, Me.RibbonPageGroup2})
        Me.RibbonPageA3Erp.Name = "RibbonPageA3Erp"
        Me.RibbonPageA3Erp.Text = "a3ERP"
        '
        'RibbonPageGroupSeleccion
        '
        Me.RibbonPageGroupSeleccion.ItemLinks.Add(Me.BBI_SeleccionarEmpresa)
        Me.RibbonPageGroupSeleccion.ItemLinks.Add(Me.BBI_ReconectarNax)
        Me.RibbonPageGroupSeleccion.ItemLinks.Add(Me.BBI_ActualizarCache)
        Me.RibbonPageGroupSeleccion.Name = "RibbonPageGroupSeleccion"
        Me.RibbonPageGroupSeleccion.Text = "Empresa"
        '
        'RibbonPageGroupMaestrosA3erp
        '
        Me.RibbonPageGroupMaestrosA3erp.ItemLinks.Add(Me.BBI_ClientesA3)
        Me.RibbonPageGroupMaestrosA3erp.ItemLinks.Add(Me.BBI_ProveedoresA3)
        Me.RibbonPageGroupMaestrosA3erp.ItemLinks.Add(Me.BBI_ArticulosA3)
        Me.RibbonPageGroupMaestrosA3erp.ItemLinks.Add(Me.BSI_DatosBasicosA3)
        Me.RibbonPageGroupMaestrosA3erp.Name = "RibbonPageGroupMaestrosA3erp"
        Me.RibbonPageGroupMaestrosA3erp.Text = "Maestros"
        '
        'RibbonPageGroupCarteraA3erp
        '
        Me.RibbonPageGroupCarteraA3erp.ItemLinks.Add(Me.BBI_Cartera)
        Me.RibbonPageGroupCarteraA3erp.ItemLinks.Add(Me.BBI_AsientoLiquidacion)
        Me.RibbonPageGroupCarteraA3erp.Name = "RibbonPageGroupCarteraA3erp"
        Me.RibbonPageGroupCarteraA3erp.Text = "Cartera"
        '
        'RibbonPageGroup3
        '
        Me.RibbonPageGroup3.ItemLinks.Add(Me.BBI_Asientos)
        Me.RibbonPageGroup3.Name = "RibbonPageGroup3"
        Me.RibbonPageGroup3.Text = "Contabilidad"
        '
        'RibbonPageGroup1
        '
        Me.RibbonPageGroup1.ItemLinks.Add(Me.BBI_OfeC)
        Me.RibbonPageGroup1.ItemLinks.Add(Me.BBI_PedC)
        Me.RibbonPageGroup1.ItemLinks.Add(Me.BBI_AlbC)
        Me.RibbonPageGroup1.ItemLinks.Add(Me.BBI_FraC)
        Me.RibbonPageGroup1.ItemLinks.Add(Me.BBI_DepC)
        Me.RibbonPageGroup1.Name = "RibbonPageGroup1"
        Me.RibbonPageGroup1.Text = "Compras"
        '
        'RibbonPageGroupDocV
        '
        Me.RibbonPageGroupDocV.ItemLinks.Add(Me.BBI_OfeV)
        Me.RibbonPageGroupDocV.ItemLinks.Add(Me.BBI_PedV)
        Me.RibbonPageGroupDocV.ItemLinks.Add(Me.BBI_AlbV)
        Me.RibbonPageGroupDocV.ItemLinks.Add(Me.BBI_FraV)
        Me.RibbonPageGroupDocV.ItemLinks.Add(Me.BBI_DepV)
        Me.RibbonPageGroupDocV.Name = "RibbonPageGroupDocV"
        Me.RibbonPageGroupDocV.Text = "Ventas"
        '
        'RibbonPageGroup2
        '
        Me.RibbonPageGroup2.ItemLinks.Add(Me.BarButtonItemDocs)
        Me.RibbonPageGroup2.Name = "RibbonPageGroup2"
        Me.RibbonPageGroup2.Text = "Documentos"
        '
        'RibbonPageVista
        '
        Me.RibbonPageVista.Groups.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPageGroup() {Me.RibbonPageGroupSkin, Me.RibbonPageGroup4})
        Me.RibbonPageVista.Name = "RibbonPageVista"
        Me.RibbonPageVista.Text = "Vista"
        '
        'RibbonPageGroupSkin
        '
        Me.RibbonPageGroupSkin.ItemLinks.Add(Me.SkinDropDownButtonItem1)
        Me.RibbonPageGroupSkin.ItemLinks.Add(Me.SkinPaletteDropDownButtonItem1)
        Me.RibbonPageGroupSkin.Name = "RibbonPageGroupSkin"
        Me.RibbonPageGroupSkin.Text = "Apariencia"
        '
        'RibbonPageGroup4
        '
        Me.RibbonPageGroup4.ItemLinks.Add(Me.BBI_ActivarLog)
        Me.RibbonPageGroup4.ItemLinks.Add(Me.BCI_TryMDI)
        Me.RibbonPageGroup4.Name = "RibbonPageGroup4"
        Me.RibbonPageGroup4.Text = "Opciones"
        '
        'RibbonPageAyuda
        '
        Me.RibbonPageAyuda.Groups.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPageGroup() {Me.RibbonPageGroupInformacion, Me.RibbonPageGroup6})
        Me.RibbonPageAyuda.Name = "RibbonPageAyuda"
        Me.RibbonPageAyuda.Text = "Ayuda"
        '
        'RibbonPageGroupInformacion
        '
        Me.RibbonPageGroupInformacion.ItemLinks.Add(Me.BBI_AcercaDe)
        Me.RibbonPageGroupInformacion.ItemLinks.Add(Me.BBI_Ayuda)
        Me.RibbonPageGroupInformacion.ItemLinks.Add(Me.BBI_Contrato)
        Me.RibbonPageGroupInformacion.Name = "RibbonPageGroupInformacion"
        Me.RibbonPageGroupInformacion.Text = "Información"
        '
        'RibbonPageGroup6
        '
        Me.RibbonPageGroup6.ItemLinks.Add(Me.BBI_SattyAdminPanel)
        Me.RibbonPageGroup6.Name = "RibbonPageGroup6"
        Me.RibbonPageGroup6.Text = "Licencia"
        '
        'RibbonPageOculto
        '
        Me.RibbonPageOculto.Groups.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPageGroup() {Me.RibbonPageGroupOfficeOculto})
        Me.RibbonPageOculto.Name = "RibbonPageOculto"
        Me.RibbonPageOculto.Text = "Oculto"
        Me.RibbonPageOculto.Visible = False
        '
        'RibbonPageGroupOfficeOculto
        '
        Me.RibbonPageGroupOfficeOculto.ItemLinks.Add(Me.BBI_Square)
        Me.RibbonPageGroupOfficeOculto.ItemLinks.Add(Me.BBI_StrText)
        Me.RibbonPageGroupOfficeOculto.ItemLinks.Add(Me.BBI_StrPdf)
        Me.RibbonPageGroupOfficeOculto.ItemLinks.Add(Me.BBI_StrVnc)
        Me.RibbonPageGroupOfficeOculto.Name = "RibbonPageGroupOfficeOculto"
        Me.RibbonPageGroupOfficeOculto.Text = "Office"
        '
        'RibbonStatusBar
        '
        Me.RibbonStatusBar.ItemLinks.Add(Me.BSI_DB)
        Me.RibbonStatusBar.ItemLinks.Add(Me.BBaseDatos)
        Me.RibbonStatusBar.ItemLinks.Add(Me.CoEmpresa)
        Me.RibbonStatusBar.ItemLinks.Add(Me.TUsuario)
        Me.RibbonStatusBar.ItemLinks.Add(Me.BSI_Nax)
        Me.RibbonStatusBar.ItemLinks.Add(Me.LSatty)
        Me.RibbonStatusBar.Location = New System.Drawing.Point(0, 676)
        Me.RibbonStatusBar.Name = "RibbonStatusBar"
        Me.RibbonStatusBar.Ribbon = Me.RibbonControl
        Me.RibbonStatusBar.Size = New System.Drawing.Size(1100, 24)
        '
        'PopupMenuOffice
        '
        Me.PopupMenuOffice.Name = "PopupMenuOffice"
        Me.PopupMenuOffice.Ribbon = Me.RibbonControl
        '
        'DocumentManager1
        '
        Me.DocumentManager1.MdiParent = Me
        Me.DocumentManager1.MenuManager = Me.RibbonControl
        Me.DocumentManager1.View = Me.TabbedView1
        Me.DocumentManager1.ViewCollection.AddRange(New DevExpress.XtraBars.Docking2010.Views.BaseView() {Me.TabbedView1})
        '
        'FrmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1100, 700)
        Me.Controls.Add(Me.RibbonControl)
        Me.Controls.Add(Me.RibbonStatusBar)
        Me.IsMdiContainer = True
        Me.Name = "FrmMain"
        Me.Ribbon = Me.RibbonControl
        Me.StatusBar = Me.RibbonStatusBar
        Me.Text = "DocusOCR"
        CType(Me.RibbonControl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemButtonEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemComboBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemButtonEdit2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemHypertextLabel1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemHyperLinkEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PopupMenuOffice, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DocumentManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TabbedView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents RibbonControl As DevExpress.XtraBars.Ribbon.RibbonControl
    Friend WithEvents RibbonPage1 As DevExpress.XtraBars.Ribbon.RibbonPage
    Friend WithEvents RibbonPageGroupDoc As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents RibbonStatusBar As DevExpress.XtraBars.Ribbon.RibbonStatusBar
    Friend WithEvents RibbonPageVista As DevExpress.XtraBars.Ribbon.RibbonPage
    Friend WithEvents RibbonPageGroupSkin As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents RibbonPageA3Erp As DevExpress.XtraBars.Ribbon.RibbonPage
    Friend WithEvents RibbonPageGroupMaestrosA3erp As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents RibbonPageAyuda As DevExpress.XtraBars.Ribbon.RibbonPage
    Friend WithEvents RibbonPageGroupInformacion As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents BBI_AcercaDe As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents SkinDropDownButtonItem1 As DevExpress.XtraBars.SkinDropDownButtonItem
    Friend WithEvents SkinPaletteDropDownButtonItem1 As DevExpress.XtraBars.SkinPaletteDropDownButtonItem
    Friend WithEvents RibbonPageGroupCarteraA3erp As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents BBI_Ayuda As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BBI_Cartera As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BBI_ClientesA3 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BBI_ProveedoresA3 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BBI_ArticulosA3 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BBI_ActualizarCache As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BSI_DatosBasicosA3 As DevExpress.XtraBars.BarSubItem
    Friend WithEvents BBI_CuentasA3 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BBI_FormasPagoA3 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BBI_DocPagoA3 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BBI_BancosA3 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BBI_Setup As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents RibbonPageGroupSetup As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents BBI_Salir As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents RibbonPageGroupSalir As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents BBI_ReconectarNax As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BBaseDatos As DevExpress.XtraBars.BarEditItem
    Friend WithEvents RepositoryItemButtonEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit
    Friend WithEvents CoEmpresa As DevExpress.XtraBars.BarEditItem
    Friend WithEvents RepositoryItemComboBox1 As DevExpress.XtraEditors.Repository.RepositoryItemComboBox
    Friend WithEvents BSI_Nax As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents TUsuario As DevExpress.XtraBars.BarEditItem
    Friend WithEvents RepositoryItemButtonEdit2 As DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit
    Friend WithEvents RepositoryItemHypertextLabel1 As DevExpress.XtraEditors.Repository.RepositoryItemHypertextLabel
    Friend WithEvents RepositoryItemHyperLinkEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemHyperLinkEdit
    Friend WithEvents BBI_SeleccionarEmpresa As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents RibbonPageGroupSeleccion As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents BSI_DB As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents BBI_NuevoDoc As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents RibbonPageGroupImportar As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents BBI_ImportarDocumentos As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BBI_ImportarAsientos As DevExpress.XtraBars.BarButtonItem
End Class

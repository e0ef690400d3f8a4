Partial Class FrmMain
    Inherits DevExpress.XtraBars.Ribbon.RibbonForm

    Friend WithEvents BBI_ImportarCartera As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BBI_ImportarFacturas As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents RibbonPageGroupA3Otros As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents BBI_ExpedicionesLector As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BBI_StrOffice As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents RibbonPageGroupStrOffice As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents RibbonPageOculto As DevExpress.XtraBars.Ribbon.RibbonPage
    Friend WithEvents RibbonPageGroupOfficeOculto As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents BBI_Square As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BBI_StrText As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BBI_StrPdf As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BBI_StrVnc As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents PopupMenuOffice As DevExpress.XtraBars.PopupMenu
    Friend WithEvents BSI_ImportarOtros As DevExpress.XtraBars.BarSubItem
    Friend WithEvents BBI_ImportarBuzonClientes As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BBI_ImportarBuzonProveedores As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BBI_ImportarBuzonArticulos As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BBI_ImportarBuzones As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BBI_AsientoLiquidacion As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents RibbonPageGroup1 As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents BBI_OfeC As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BBI_PedC As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BBI_AlbC As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BBI_FraC As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents RibbonPageGroup2 As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents RibbonPageGroupDocV As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents BBI_OfeV As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BBI_PedV As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BBI_AlbV As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BBI_FraV As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BBI_DepC As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BBI_DepV As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BBI_BlocNotas As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents DocumentManager1 As DevExpress.XtraBars.Docking2010.DocumentManager
    Friend WithEvents TabbedView1 As DevExpress.XtraBars.Docking2010.Views.Tabbed.TabbedView
    Friend WithEvents BBI_Excelerator As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents RibbonPageGroup3 As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents BBI_Asientos As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents RibbonPageGroup4 As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents BBI_ActivarLog As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BCI_TryMDI As DevExpress.XtraBars.BarCheckItem
    Friend WithEvents RibbonPageGroup5 As DevExpress.XtraBars.Ribbon.RibbonPageGroup
End Class

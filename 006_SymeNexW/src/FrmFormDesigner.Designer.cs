namespace SymeNexW
{
    partial class FrmFormDesigner
    {
        private System.ComponentModel.IContainer components = null;

        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        #region Windows Form Designer generated code

        private void InitializeComponent()
        {
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(FrmFormDesigner));
            this.RibbonControlFormDesigner = new DevExpress.XtraBars.Ribbon.RibbonControl();
            this.BarStaticItemFormId = new DevExpress.XtraBars.BarStaticItem();
            this.BarStaticItemFormCode = new DevExpress.XtraBars.BarStaticItem();
            this.BarStaticItemFormName = new DevExpress.XtraBars.BarStaticItem();
            this.BarButtonItemNewPage = new DevExpress.XtraBars.BarButtonItem();
            this.BarStaticItemCurrentPageId = new DevExpress.XtraBars.BarStaticItem();
            this.BarButtonItemPageProperties = new DevExpress.XtraBars.BarButtonItem();
            this.BarButtonItemPreviousPage = new DevExpress.XtraBars.BarButtonItem();
            this.BarButtonItemNextPage = new DevExpress.XtraBars.BarButtonItem();
            this.BarButtonItemFormProperties = new DevExpress.XtraBars.BarButtonItem();
            this.BarButtonItemMovePageBefore = new DevExpress.XtraBars.BarButtonItem();
            this.BarButtonItemMovePageAfter = new DevExpress.XtraBars.BarButtonItem();
            this.BarButtonItemFirstPage = new DevExpress.XtraBars.BarButtonItem();
            this.BarButtonItemLastPage = new DevExpress.XtraBars.BarButtonItem();
            this.BarButtonItemPanel = new DevExpress.XtraBars.BarButtonItem();
            this.BarButtonItemGroup = new DevExpress.XtraBars.BarButtonItem();
            this.BarButtonItemLabel = new DevExpress.XtraBars.BarButtonItem();
            this.BarButtonItemTextEdit = new DevExpress.XtraBars.BarButtonItem();
            this.BarButtonItemComboBox = new DevExpress.XtraBars.BarButtonItem();
            this.BarButtonItemRadio = new DevExpress.XtraBars.BarButtonItem();
            this.BarButtonItemOption = new DevExpress.XtraBars.BarButtonItem();
            this.BarButtonItemCheck = new DevExpress.XtraBars.BarButtonItem();
            this.BarButtonItemImage = new DevExpress.XtraBars.BarButtonItem();
            this.BarStaticItemCurrentPageCode = new DevExpress.XtraBars.BarStaticItem();
            this.BarButtonItemPagePreview = new DevExpress.XtraBars.BarButtonItem();
            this.RibbonPageFormDesigner = new DevExpress.XtraBars.Ribbon.RibbonPage();
            this.RibbonPageGroupFormMainData = new DevExpress.XtraBars.Ribbon.RibbonPageGroup();
            this.ribbonPageGroup1 = new DevExpress.XtraBars.Ribbon.RibbonPageGroup();
            this.RibbonPageGroupNewControl = new DevExpress.XtraBars.Ribbon.RibbonPageGroup();
            this.ribbonStatusBar = new DevExpress.XtraBars.Ribbon.RibbonStatusBar();
            this.SplitC = new DevExpress.XtraEditors.SplitContainerControl();
            this.PanelControlEdition = new DevExpress.XtraEditors.PanelControl();
            this.PanelControlEdition_01 = new DevExpress.XtraEditors.PanelControl();
            this.SimpleButtonControlOrderPlus = new DevExpress.XtraEditors.SimpleButton();
            this.SimpleButtonControlOrderMinus = new DevExpress.XtraEditors.SimpleButton();
            this.ComboBoxControlType = new DevExpress.XtraEditors.ComboBoxEdit();
            this.TextEditControlOrder = new DevExpress.XtraEditors.TextEdit();
            this.labelControl4 = new DevExpress.XtraEditors.LabelControl();
            this.TextEditControlParentId = new DevExpress.XtraEditors.TextEdit();
            this.labelControl3 = new DevExpress.XtraEditors.LabelControl();
            this.TextEditControlName = new DevExpress.XtraEditors.TextEdit();
            this.labelControl2 = new DevExpress.XtraEditors.LabelControl();
            this.TextEditControlCode = new DevExpress.XtraEditors.TextEdit();
            this.labelControl1 = new DevExpress.XtraEditors.LabelControl();
            this.TextEditControlId = new DevExpress.XtraEditors.TextEdit();
            this.LabelControlId = new DevExpress.XtraEditors.LabelControl();
            this.PanelControlEditionButtons = new DevExpress.XtraEditors.PanelControl();
            this.SimpleButtonControlCancelChanges = new DevExpress.XtraEditors.SimpleButton();
            this.SimpleButtonControlSaveChanges = new DevExpress.XtraEditors.SimpleButton();
            this.SimpleButtonControlProperties = new DevExpress.XtraEditors.SimpleButton();
            this.ribbonPageGroup2 = new DevExpress.XtraBars.Ribbon.RibbonPageGroup();
            this.BarButtonItemSelectAll = new DevExpress.XtraBars.BarButtonItem();
            this.BarButtonItemUnselectAll = new DevExpress.XtraBars.BarButtonItem();
            this.LayoutC = new DevExpress.XtraLayout.LayoutControl();
            this.Root = new DevExpress.XtraLayout.LayoutControlGroup();
            ((System.ComponentModel.ISupportInitialize)(this.RibbonControlFormDesigner)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.SplitC)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.SplitC.Panel1)).BeginInit();
            this.SplitC.Panel1.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.SplitC.Panel2)).BeginInit();
            this.SplitC.Panel2.SuspendLayout();
            this.SplitC.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.PanelControlEdition)).BeginInit();
            this.PanelControlEdition.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.PanelControlEdition_01)).BeginInit();
            this.PanelControlEdition_01.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.ComboBoxControlType.Properties)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.TextEditControlOrder.Properties)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.TextEditControlParentId.Properties)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.TextEditControlName.Properties)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.TextEditControlCode.Properties)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.TextEditControlId.Properties)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.PanelControlEditionButtons)).BeginInit();
            this.PanelControlEditionButtons.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.LayoutC)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.Root)).BeginInit();
            this.SuspendLayout();
            // 
            // RibbonControlFormDesigner
            // 
            this.RibbonControlFormDesigner.ExpandCollapseItem.Id = 0;
            this.RibbonControlFormDesigner.Items.AddRange(new DevExpress.XtraBars.BarItem[] {
            this.RibbonControlFormDesigner.ExpandCollapseItem,
            this.BarStaticItemFormId,
            this.BarStaticItemFormCode,
            this.BarStaticItemFormName,
            this.BarButtonItemNewPage,
            this.BarStaticItemCurrentPageId,
            this.BarButtonItemPageProperties,
            this.BarButtonItemPreviousPage,
            this.BarButtonItemNextPage,
            this.BarButtonItemFormProperties,
            this.BarButtonItemMovePageBefore,
            this.BarButtonItemMovePageAfter,
            this.BarButtonItemFirstPage,
            this.BarButtonItemLastPage,
            this.BarButtonItemPanel,
            this.BarButtonItemGroup,
            this.BarButtonItemLabel,
            this.BarButtonItemTextEdit,
            this.BarButtonItemComboBox,
            this.BarButtonItemRadio,
            this.BarButtonItemOption,
            this.BarButtonItemCheck,
            this.BarButtonItemImage,
            this.BarStaticItemCurrentPageCode,
            this.BarButtonItemPagePreview,
            this.BarButtonItemSelectAll,
            this.BarButtonItemUnselectAll});
            this.RibbonControlFormDesigner.Location = new System.Drawing.Point(0, 0);
            this.RibbonControlFormDesigner.MaxItemId = 28;
            this.RibbonControlFormDesigner.Name = "RibbonControlFormDesigner";
            this.RibbonControlFormDesigner.Pages.AddRange(new DevExpress.XtraBars.Ribbon.RibbonPage[] {
            this.RibbonPageFormDesigner});
            this.RibbonControlFormDesigner.Size = new System.Drawing.Size(1150, 158);
            this.RibbonControlFormDesigner.StatusBar = this.ribbonStatusBar;
            // 
            // BarStaticItemFormId
            // 
            this.BarStaticItemFormId.AccessibleDescription = "";
            this.BarStaticItemFormId.Caption = "Id";
            this.BarStaticItemFormId.Id = 1;
            this.BarStaticItemFormId.Name = "BarStaticItemFormId";
            // 
            // BarStaticItemFormCode
            // 
            this.BarStaticItemFormCode.Caption = "FormCode";
            this.BarStaticItemFormCode.Id = 2;
            this.BarStaticItemFormCode.Name = "BarStaticItemFormCode";
            // 
            // BarStaticItemFormName
            // 
            this.BarStaticItemFormName.Caption = "FormName";
            this.BarStaticItemFormName.Id = 3;
            this.BarStaticItemFormName.Name = "BarStaticItemFormName";
            // 
            // BarButtonItemNewPage
            // 
            this.BarButtonItemNewPage.AccessibleDescription = "Image:AddFile";
            this.BarButtonItemNewPage.Caption = "Nueva página";
            this.BarButtonItemNewPage.Id = 4;
            this.BarButtonItemNewPage.Name = "BarButtonItemNewPage";
            this.BarButtonItemNewPage.ItemClick += new DevExpress.XtraBars.ItemClickEventHandler(this.BarButtonItemNewPage_ItemClick);
            // 
            // BarStaticItemCurrentPageId
            // 
            this.BarStaticItemCurrentPageId.Caption = "CurrentPageId";
            this.BarStaticItemCurrentPageId.Id = 5;
            this.BarStaticItemCurrentPageId.ItemAppearance.Normal.Font = new System.Drawing.Font("Tahoma", 8.25F, System.Drawing.FontStyle.Bold);
            this.BarStaticItemCurrentPageId.ItemAppearance.Normal.Options.UseFont = true;
            this.BarStaticItemCurrentPageId.Name = "BarStaticItemCurrentPageId";
            // 
            // BarButtonItemPageProperties
            // 
            this.BarButtonItemPageProperties.AccessibleDescription = "Image:DocProperties";
            this.BarButtonItemPageProperties.Caption = "Propiedades de página";
            this.BarButtonItemPageProperties.Id = 6;
            this.BarButtonItemPageProperties.Name = "BarButtonItemPageProperties";
            this.BarButtonItemPageProperties.ItemClick += new DevExpress.XtraBars.ItemClickEventHandler(this.BarButtonItemPageProperties_ItemClick);
            // 
            // BarButtonItemPreviousPage
            // 
            this.BarButtonItemPreviousPage.AccessibleDescription = "Image: ShowPrev";
            this.BarButtonItemPreviousPage.Caption = "Página anterior";
            this.BarButtonItemPreviousPage.Id = 7;
            this.BarButtonItemPreviousPage.Name = "BarButtonItemPreviousPage";
            this.BarButtonItemPreviousPage.ItemClick += new DevExpress.XtraBars.ItemClickEventHandler(this.BarButtonItemPreviousPage_ItemClick);
            // 
            // BarButtonItemNextPage
            // 
            this.BarButtonItemNextPage.AccessibleDescription = "Image:ShowNext";
            this.BarButtonItemNextPage.Caption = "Página siguiente";
            this.BarButtonItemNextPage.Id = 8;
            this.BarButtonItemNextPage.Name = "BarButtonItemNextPage";
            this.BarButtonItemNextPage.ItemClick += new DevExpress.XtraBars.ItemClickEventHandler(this.BarButtonItemNextPage_ItemClick);
            // 
            // BarButtonItemFormProperties
            // 
            this.BarButtonItemFormProperties.AccessibleDescription = "Image:Properties";
            this.BarButtonItemFormProperties.Caption = "Propiedades del formulario";
            this.BarButtonItemFormProperties.Id = 9;
            this.BarButtonItemFormProperties.Name = "BarButtonItemFormProperties";
            this.BarButtonItemFormProperties.ItemClick += new DevExpress.XtraBars.ItemClickEventHandler(this.BarButtonItemFormProperties_ItemClick);
            // 
            // BarButtonItemMovePageBefore
            // 
            this.BarButtonItemMovePageBefore.AccessibleDescription = "Image:Prev_Item";
            this.BarButtonItemMovePageBefore.Caption = "Adelantar página";
            this.BarButtonItemMovePageBefore.Id = 10;
            this.BarButtonItemMovePageBefore.Name = "BarButtonItemMovePageBefore";
            this.BarButtonItemMovePageBefore.ItemClick += new DevExpress.XtraBars.ItemClickEventHandler(this.BarButtonItemMovePageBefore_ItemClick);
            // 
            // BarButtonItemMovePageAfter
            // 
            this.BarButtonItemMovePageAfter.AccessibleDescription = "Image:Next_Item";
            this.BarButtonItemMovePageAfter.Caption = "Atrasar pagína";
            this.BarButtonItemMovePageAfter.Id = 11;
            this.BarButtonItemMovePageAfter.Name = "BarButtonItemMovePageAfter";
            this.BarButtonItemMovePageAfter.ItemClick += new DevExpress.XtraBars.ItemClickEventHandler(this.BarButtonItemMovePageAfter_ItemClick);
            // 
            // BarButtonItemFirstPage
            // 
            this.BarButtonItemFirstPage.AccessibleDescription = "Image: ShowFirst";
            this.BarButtonItemFirstPage.Caption = "Primera página";
            this.BarButtonItemFirstPage.Id = 12;
            this.BarButtonItemFirstPage.Name = "BarButtonItemFirstPage";
            this.BarButtonItemFirstPage.ItemClick += new DevExpress.XtraBars.ItemClickEventHandler(this.BarButtonItemFirstPage_ItemClick);
            // 
            // BarButtonItemLastPage
            // 
            this.BarButtonItemLastPage.AccessibleDescription = "Image: ShowLast";
            this.BarButtonItemLastPage.Caption = "Última página";
            this.BarButtonItemLastPage.Id = 13;
            this.BarButtonItemLastPage.Name = "BarButtonItemLastPage";
            this.BarButtonItemLastPage.ItemClick += new DevExpress.XtraBars.ItemClickEventHandler(this.BarButtonItemLastPage_ItemClick);
            // 
            // BarButtonItemPanel
            // 
            this.BarButtonItemPanel.AccessibleDescription = "Image:Panes";
            this.BarButtonItemPanel.Caption = "Panel";
            this.BarButtonItemPanel.Id = 14;
            this.BarButtonItemPanel.Name = "BarButtonItemPanel";
            this.BarButtonItemPanel.ItemClick += new DevExpress.XtraBars.ItemClickEventHandler(this.BarButtonItemPanel_ItemClick);
            // 
            // BarButtonItemGroup
            // 
            this.BarButtonItemGroup.AccessibleDescription = "Image:Group";
            this.BarButtonItemGroup.Caption = "Grupo";
            this.BarButtonItemGroup.Id = 15;
            this.BarButtonItemGroup.Name = "BarButtonItemGroup";
            this.BarButtonItemGroup.ItemClick += new DevExpress.XtraBars.ItemClickEventHandler(this.BarButtonItemGroup_ItemClick);
            // 
            // BarButtonItemLabel
            // 
            this.BarButtonItemLabel.AccessibleDescription = "";
            this.BarButtonItemLabel.Caption = "Label";
            this.BarButtonItemLabel.Id = 16;
            this.BarButtonItemLabel.ImageOptions.SvgImage = ((DevExpress.Utils.Svg.SvgImage)(resources.GetObject("BarButtonItemLabel.ImageOptions.SvgImage")));
            this.BarButtonItemLabel.Name = "BarButtonItemLabel";
            this.BarButtonItemLabel.ItemClick += new DevExpress.XtraBars.ItemClickEventHandler(this.BarButtonItemLabel_ItemClick);
            // 
            // BarButtonItemTextEdit
            // 
            this.BarButtonItemTextEdit.AccessibleDescription = "";
            this.BarButtonItemTextEdit.Caption = "Text";
            this.BarButtonItemTextEdit.Id = 17;
            this.BarButtonItemTextEdit.ImageOptions.SvgImage = ((DevExpress.Utils.Svg.SvgImage)(resources.GetObject("BarButtonItemTextEdit.ImageOptions.SvgImage")));
            this.BarButtonItemTextEdit.Name = "BarButtonItemTextEdit";
            this.BarButtonItemTextEdit.ItemClick += new DevExpress.XtraBars.ItemClickEventHandler(this.BarButtonItemTextEdit_ItemClick);
            // 
            // BarButtonItemComboBox
            // 
            this.BarButtonItemComboBox.Caption = "Combo";
            this.BarButtonItemComboBox.Id = 18;
            this.BarButtonItemComboBox.ImageOptions.SvgImage = ((DevExpress.Utils.Svg.SvgImage)(resources.GetObject("BarButtonItemComboBox.ImageOptions.SvgImage")));
            this.BarButtonItemComboBox.Name = "BarButtonItemComboBox";
            this.BarButtonItemComboBox.ItemClick += new DevExpress.XtraBars.ItemClickEventHandler(this.BarButtonItemComboBox_ItemClick);
            // 
            // BarButtonItemRadio
            // 
            this.BarButtonItemRadio.AccessibleDescription = "";
            this.BarButtonItemRadio.Caption = "Radio";
            this.BarButtonItemRadio.Id = 19;
            this.BarButtonItemRadio.ImageOptions.SvgImage = ((DevExpress.Utils.Svg.SvgImage)(resources.GetObject("BarButtonItemRadio.ImageOptions.SvgImage")));
            this.BarButtonItemRadio.Name = "BarButtonItemRadio";
            this.BarButtonItemRadio.ItemClick += new DevExpress.XtraBars.ItemClickEventHandler(this.BarButtonItemRadio_ItemClick);
            // 
            // BarButtonItemOption
            // 
            this.BarButtonItemOption.Caption = "Option";
            this.BarButtonItemOption.Id = 20;
            this.BarButtonItemOption.ImageOptions.SvgImage = ((DevExpress.Utils.Svg.SvgImage)(resources.GetObject("BarButtonItemOption.ImageOptions.SvgImage")));
            this.BarButtonItemOption.Name = "BarButtonItemOption";
            this.BarButtonItemOption.ItemClick += new DevExpress.XtraBars.ItemClickEventHandler(this.BarButtonItemOption_ItemClick);
            // 
            // BarButtonItemCheck
            // 
            this.BarButtonItemCheck.AccessibleDescription = "";
            this.BarButtonItemCheck.Caption = "Check";
            this.BarButtonItemCheck.Id = 21;
            this.BarButtonItemCheck.ImageOptions.SvgImage = ((DevExpress.Utils.Svg.SvgImage)(resources.GetObject("BarButtonItemCheck.ImageOptions.SvgImage")));
            this.BarButtonItemCheck.Name = "BarButtonItemCheck";
            this.BarButtonItemCheck.ItemClick += new DevExpress.XtraBars.ItemClickEventHandler(this.BarButtonItemCheck_ItemClick);
            // 
            // BarButtonItemImage
            // 
            this.BarButtonItemImage.AccessibleDescription = "Image:Image";
            this.BarButtonItemImage.Caption = "Image";
            this.BarButtonItemImage.Id = 22;
            this.BarButtonItemImage.Name = "BarButtonItemImage";
            this.BarButtonItemImage.ItemClick += new DevExpress.XtraBars.ItemClickEventHandler(this.BarButtonItemImage_ItemClick);
            // 
            // BarStaticItemCurrentPageCode
            // 
            this.BarStaticItemCurrentPageCode.Caption = "CurrentPageCode";
            this.BarStaticItemCurrentPageCode.Id = 23;
            this.BarStaticItemCurrentPageCode.ItemAppearance.Normal.Font = new System.Drawing.Font("Tahoma", 8.25F, System.Drawing.FontStyle.Bold);
            this.BarStaticItemCurrentPageCode.ItemAppearance.Normal.Options.UseFont = true;
            this.BarStaticItemCurrentPageCode.Name = "BarStaticItemCurrentPageCode";
            // 
            // BarButtonItemPagePreview
            // 
            this.BarButtonItemPagePreview.AccessibleDescription = "Image:Preview";
            this.BarButtonItemPagePreview.Caption = "Vista previa de página";
            this.BarButtonItemPagePreview.Id = 24;
            this.BarButtonItemPagePreview.Name = "BarButtonItemPagePreview";
            this.BarButtonItemPagePreview.ItemClick += new DevExpress.XtraBars.ItemClickEventHandler(this.BarButtonItemPagePreview_ItemClick);
            // 
            // RibbonPageFormDesigner
            // 
            this.RibbonPageFormDesigner.Groups.AddRange(new DevExpress.XtraBars.Ribbon.RibbonPageGroup[] {
            this.RibbonPageGroupFormMainData,
            this.ribbonPageGroup1,
            this.RibbonPageGroupNewControl,
            this.ribbonPageGroup2});
            this.RibbonPageFormDesigner.MergeType = DevExpress.XtraBars.BarMenuMerge.Replace;
            this.RibbonPageFormDesigner.Name = "RibbonPageFormDesigner";
            this.RibbonPageFormDesigner.Text = "Formulario";
            // 
            // RibbonPageGroupFormMainData
            // 
            this.RibbonPageGroupFormMainData.ItemLinks.Add(this.BarButtonItemFormProperties);
            this.RibbonPageGroupFormMainData.Name = "RibbonPageGroupFormMainData";
            this.RibbonPageGroupFormMainData.Text = "Datos del formulario";
            // 
            // ribbonPageGroup1
            // 
            this.ribbonPageGroup1.ItemLinks.Add(this.BarButtonItemNewPage);
            this.ribbonPageGroup1.ItemLinks.Add(this.BarStaticItemCurrentPageId);
            this.ribbonPageGroup1.ItemLinks.Add(this.BarStaticItemCurrentPageCode);
            this.ribbonPageGroup1.ItemLinks.Add(this.BarButtonItemPageProperties);
            this.ribbonPageGroup1.ItemLinks.Add(this.BarButtonItemPagePreview);
            this.ribbonPageGroup1.ItemLinks.Add(this.BarButtonItemMovePageBefore, true);
            this.ribbonPageGroup1.ItemLinks.Add(this.BarButtonItemMovePageAfter);
            this.ribbonPageGroup1.ItemLinks.Add(this.BarButtonItemFirstPage, true);
            this.ribbonPageGroup1.ItemLinks.Add(this.BarButtonItemPreviousPage);
            this.ribbonPageGroup1.ItemLinks.Add(this.BarButtonItemNextPage);
            this.ribbonPageGroup1.ItemLinks.Add(this.BarButtonItemLastPage);
            this.ribbonPageGroup1.Name = "ribbonPageGroup1";
            this.ribbonPageGroup1.Text = "Páginas";
            // 
            // RibbonPageGroupNewControl
            // 
            this.RibbonPageGroupNewControl.ItemLinks.Add(this.BarButtonItemPanel);
            this.RibbonPageGroupNewControl.ItemLinks.Add(this.BarButtonItemGroup);
            this.RibbonPageGroupNewControl.ItemLinks.Add(this.BarButtonItemLabel, true);
            this.RibbonPageGroupNewControl.ItemLinks.Add(this.BarButtonItemTextEdit);
            this.RibbonPageGroupNewControl.ItemLinks.Add(this.BarButtonItemComboBox);
            this.RibbonPageGroupNewControl.ItemLinks.Add(this.BarButtonItemRadio);
            this.RibbonPageGroupNewControl.ItemLinks.Add(this.BarButtonItemOption);
            this.RibbonPageGroupNewControl.ItemLinks.Add(this.BarButtonItemCheck);
            this.RibbonPageGroupNewControl.ItemLinks.Add(this.BarButtonItemImage);
            this.RibbonPageGroupNewControl.Name = "RibbonPageGroupNewControl";
            this.RibbonPageGroupNewControl.Text = "Nuevo control";
            // 
            // ribbonStatusBar
            // 
            this.ribbonStatusBar.ItemLinks.Add(this.BarStaticItemFormId);
            this.ribbonStatusBar.ItemLinks.Add(this.BarStaticItemFormCode);
            this.ribbonStatusBar.ItemLinks.Add(this.BarStaticItemFormName);
            this.ribbonStatusBar.Location = new System.Drawing.Point(0, 756);
            this.ribbonStatusBar.Name = "ribbonStatusBar";
            this.ribbonStatusBar.Ribbon = this.RibbonControlFormDesigner;
            this.ribbonStatusBar.Size = new System.Drawing.Size(1150, 24);
            // 
            // SplitC
            // 
            this.SplitC.CollapsePanel = DevExpress.XtraEditors.SplitCollapsePanel.Panel2;
            this.SplitC.Dock = System.Windows.Forms.DockStyle.Fill;
            this.SplitC.FixedPanel = DevExpress.XtraEditors.SplitFixedPanel.Panel2;
            this.SplitC.Location = new System.Drawing.Point(0, 158);
            this.SplitC.Name = "SplitC";
            // 
            // SplitC.Panel1
            // 
            this.SplitC.Panel1.Controls.Add(this.LayoutC);
            this.SplitC.Panel1.Text = "Panel1";
            // 
            // SplitC.Panel2
            // 
            this.SplitC.Panel2.Controls.Add(this.PanelControlEdition);
            this.SplitC.Panel2.MinSize = 322;
            this.SplitC.Panel2.Text = "Panel2";
            this.SplitC.Size = new System.Drawing.Size(1150, 598);
            this.SplitC.SplitterPosition = 322;
            this.SplitC.TabIndex = 2;
            // 
            // PanelControlEdition
            // 
            this.PanelControlEdition.Controls.Add(this.PanelControlEdition_01);
            this.PanelControlEdition.Controls.Add(this.PanelControlEditionButtons);
            this.PanelControlEdition.Dock = System.Windows.Forms.DockStyle.Fill;
            this.PanelControlEdition.Location = new System.Drawing.Point(0, 0);
            this.PanelControlEdition.Name = "PanelControlEdition";
            this.PanelControlEdition.Size = new System.Drawing.Size(322, 598);
            this.PanelControlEdition.TabIndex = 0;
            // 
            // PanelControlEdition_01
            // 
            this.PanelControlEdition_01.Controls.Add(this.SimpleButtonControlOrderPlus);
            this.PanelControlEdition_01.Controls.Add(this.SimpleButtonControlOrderMinus);
            this.PanelControlEdition_01.Controls.Add(this.ComboBoxControlType);
            this.PanelControlEdition_01.Controls.Add(this.TextEditControlOrder);
            this.PanelControlEdition_01.Controls.Add(this.labelControl4);
            this.PanelControlEdition_01.Controls.Add(this.TextEditControlParentId);
            this.PanelControlEdition_01.Controls.Add(this.labelControl3);
            this.PanelControlEdition_01.Controls.Add(this.TextEditControlName);
            this.PanelControlEdition_01.Controls.Add(this.labelControl2);
            this.PanelControlEdition_01.Controls.Add(this.TextEditControlCode);
            this.PanelControlEdition_01.Controls.Add(this.labelControl1);
            this.PanelControlEdition_01.Controls.Add(this.TextEditControlId);
            this.PanelControlEdition_01.Controls.Add(this.LabelControlId);
            this.PanelControlEdition_01.Dock = System.Windows.Forms.DockStyle.Top;
            this.PanelControlEdition_01.Location = new System.Drawing.Point(2, 57);
            this.PanelControlEdition_01.Name = "PanelControlEdition_01";
            this.PanelControlEdition_01.Size = new System.Drawing.Size(318, 90);
            this.PanelControlEdition_01.TabIndex = 1;
            // 
            // SimpleButtonControlOrderPlus
            // 
            this.SimpleButtonControlOrderPlus.Location = new System.Drawing.Point(269, 59);
            this.SimpleButtonControlOrderPlus.Name = "SimpleButtonControlOrderPlus";
            this.SimpleButtonControlOrderPlus.Size = new System.Drawing.Size(33, 23);
            this.SimpleButtonControlOrderPlus.TabIndex = 12;
            // 
            // SimpleButtonControlOrderMinus
            // 
            this.SimpleButtonControlOrderMinus.Location = new System.Drawing.Point(230, 59);
            this.SimpleButtonControlOrderMinus.Name = "SimpleButtonControlOrderMinus";
            this.SimpleButtonControlOrderMinus.Size = new System.Drawing.Size(33, 23);
            this.SimpleButtonControlOrderMinus.TabIndex = 11;
            // 
            // ComboBoxControlType
            // 
            this.ComboBoxControlType.Location = new System.Drawing.Point(233, 9);
            this.ComboBoxControlType.MenuManager = this.RibbonControlFormDesigner;
            this.ComboBoxControlType.Name = "ComboBoxControlType";
            this.ComboBoxControlType.Properties.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] {
            new DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)});
            this.ComboBoxControlType.Size = new System.Drawing.Size(79, 20);
            this.ComboBoxControlType.TabIndex = 10;
            // 
            // TextEditControlOrder
            // 
            this.TextEditControlOrder.Location = new System.Drawing.Point(155, 61);
            this.TextEditControlOrder.MenuManager = this.RibbonControlFormDesigner;
            this.TextEditControlOrder.Name = "TextEditControlOrder";
            this.TextEditControlOrder.Size = new System.Drawing.Size(69, 20);
            this.TextEditControlOrder.TabIndex = 9;
            // 
            // labelControl4
            // 
            this.labelControl4.Location = new System.Drawing.Point(115, 64);
            this.labelControl4.Name = "labelControl4";
            this.labelControl4.Size = new System.Drawing.Size(30, 13);
            this.labelControl4.TabIndex = 8;
            this.labelControl4.Text = "Orden";
            // 
            // TextEditControlParentId
            // 
            this.TextEditControlParentId.Location = new System.Drawing.Point(59, 61);
            this.TextEditControlParentId.MenuManager = this.RibbonControlFormDesigner;
            this.TextEditControlParentId.Name = "TextEditControlParentId";
            this.TextEditControlParentId.Size = new System.Drawing.Size(48, 20);
            this.TextEditControlParentId.TabIndex = 7;
            // 
            // labelControl3
            // 
            this.labelControl3.Location = new System.Drawing.Point(12, 64);
            this.labelControl3.Name = "labelControl3";
            this.labelControl3.Size = new System.Drawing.Size(41, 13);
            this.labelControl3.TabIndex = 6;
            this.labelControl3.Text = "Id padre";
            // 
            // TextEditControlName
            // 
            this.TextEditControlName.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.TextEditControlName.Location = new System.Drawing.Point(59, 35);
            this.TextEditControlName.MenuManager = this.RibbonControlFormDesigner;
            this.TextEditControlName.Name = "TextEditControlName";
            this.TextEditControlName.Size = new System.Drawing.Size(253, 20);
            this.TextEditControlName.TabIndex = 5;
            // 
            // labelControl2
            // 
            this.labelControl2.Location = new System.Drawing.Point(12, 38);
            this.labelControl2.Name = "labelControl2";
            this.labelControl2.Size = new System.Drawing.Size(37, 13);
            this.labelControl2.TabIndex = 4;
            this.labelControl2.Text = "Nombre";
            // 
            // TextEditControlCode
            // 
            this.TextEditControlCode.Location = new System.Drawing.Point(155, 9);
            this.TextEditControlCode.MenuManager = this.RibbonControlFormDesigner;
            this.TextEditControlCode.Name = "TextEditControlCode";
            this.TextEditControlCode.Size = new System.Drawing.Size(69, 20);
            this.TextEditControlCode.TabIndex = 3;
            // 
            // labelControl1
            // 
            this.labelControl1.Location = new System.Drawing.Point(115, 12);
            this.labelControl1.Name = "labelControl1";
            this.labelControl1.Size = new System.Drawing.Size(33, 13);
            this.labelControl1.TabIndex = 2;
            this.labelControl1.Text = "Código";
            // 
            // TextEditControlId
            // 
            this.TextEditControlId.Location = new System.Drawing.Point(59, 9);
            this.TextEditControlId.MenuManager = this.RibbonControlFormDesigner;
            this.TextEditControlId.Name = "TextEditControlId";
            this.TextEditControlId.Properties.ReadOnly = true;
            this.TextEditControlId.Size = new System.Drawing.Size(48, 20);
            this.TextEditControlId.TabIndex = 1;
            // 
            // LabelControlId
            // 
            this.LabelControlId.Location = new System.Drawing.Point(12, 12);
            this.LabelControlId.Name = "LabelControlId";
            this.LabelControlId.Size = new System.Drawing.Size(10, 13);
            this.LabelControlId.TabIndex = 0;
            this.LabelControlId.Text = "Id";
            // 
            // PanelControlEditionButtons
            // 
            this.PanelControlEditionButtons.Controls.Add(this.SimpleButtonControlCancelChanges);
            this.PanelControlEditionButtons.Controls.Add(this.SimpleButtonControlSaveChanges);
            this.PanelControlEditionButtons.Controls.Add(this.SimpleButtonControlProperties);
            this.PanelControlEditionButtons.Dock = System.Windows.Forms.DockStyle.Top;
            this.PanelControlEditionButtons.Location = new System.Drawing.Point(2, 2);
            this.PanelControlEditionButtons.Name = "PanelControlEditionButtons";
            this.PanelControlEditionButtons.Size = new System.Drawing.Size(318, 55);
            this.PanelControlEditionButtons.TabIndex = 0;
            // 
            // SimpleButtonControlCancelChanges
            // 
            this.SimpleButtonControlCancelChanges.Location = new System.Drawing.Point(233, 5);
            this.SimpleButtonControlCancelChanges.Name = "SimpleButtonControlCancelChanges";
            this.SimpleButtonControlCancelChanges.Size = new System.Drawing.Size(75, 45);
            this.SimpleButtonControlCancelChanges.TabIndex = 2;
            this.SimpleButtonControlCancelChanges.Text = "Cancelar";
            this.SimpleButtonControlCancelChanges.ToolTip = "Cancelar cambios";
            // 
            // SimpleButtonControlSaveChanges
            // 
            this.SimpleButtonControlSaveChanges.Location = new System.Drawing.Point(132, 5);
            this.SimpleButtonControlSaveChanges.Name = "SimpleButtonControlSaveChanges";
            this.SimpleButtonControlSaveChanges.Size = new System.Drawing.Size(94, 45);
            this.SimpleButtonControlSaveChanges.TabIndex = 1;
            this.SimpleButtonControlSaveChanges.Text = "Guardar cambios";
            // 
            // SimpleButtonControlProperties
            // 
            this.SimpleButtonControlProperties.Location = new System.Drawing.Point(5, 5);
            this.SimpleButtonControlProperties.Name = "SimpleButtonControlProperties";
            this.SimpleButtonControlProperties.Size = new System.Drawing.Size(79, 45);
            this.SimpleButtonControlProperties.TabIndex = 0;
            this.SimpleButtonControlProperties.Text = "Propiedades";
            this.SimpleButtonControlProperties.ToolTip = "Propiedades de control";
            // 
            // ribbonPageGroup2
            // 
            this.ribbonPageGroup2.ItemLinks.Add(this.BarButtonItemSelectAll);
            this.ribbonPageGroup2.ItemLinks.Add(this.BarButtonItemUnselectAll);
            this.ribbonPageGroup2.Name = "ribbonPageGroup2";
            this.ribbonPageGroup2.Text = "Selección de controles";
            // 
            // BarButtonItemSelectAll
            // 
            this.BarButtonItemSelectAll.Caption = "Seleccionar todo";
            this.BarButtonItemSelectAll.Id = 26;
            this.BarButtonItemSelectAll.Name = "BarButtonItemSelectAll";
            // 
            // BarButtonItemUnselectAll
            // 
            this.BarButtonItemUnselectAll.Caption = "Deseleccionar todo";
            this.BarButtonItemUnselectAll.Id = 27;
            this.BarButtonItemUnselectAll.Name = "BarButtonItemUnselectAll";
            // 
            // LayoutC
            // 
            this.LayoutC.Dock = System.Windows.Forms.DockStyle.Fill;
            this.LayoutC.Location = new System.Drawing.Point(0, 0);
            this.LayoutC.Name = "LayoutC";
            this.LayoutC.Root = this.Root;
            this.LayoutC.Size = new System.Drawing.Size(818, 598);
            this.LayoutC.TabIndex = 0;
            this.LayoutC.Text = "layoutControl1";
            // 
            // Root
            // 
            this.Root.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.True;
            this.Root.GroupBordersVisible = false;
            this.Root.Name = "Root";
            this.Root.Size = new System.Drawing.Size(818, 598);
            this.Root.TextVisible = false;
            // 
            // FrmFormDesigner
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(1150, 780);
            this.Controls.Add(this.SplitC);
            this.Controls.Add(this.ribbonStatusBar);
            this.Controls.Add(this.RibbonControlFormDesigner);
            this.Name = "FrmFormDesigner";
            this.Ribbon = this.RibbonControlFormDesigner;
            this.StatusBar = this.ribbonStatusBar;
            this.Text = "Diseñador de formularios";
            this.Load += new System.EventHandler(this.FrmFormDesigner_Load);
            this.Shown += new System.EventHandler(this.FrmFormDesigner_Shown);
            ((System.ComponentModel.ISupportInitialize)(this.RibbonControlFormDesigner)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.SplitC.Panel1)).EndInit();
            this.SplitC.Panel1.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.SplitC.Panel2)).EndInit();
            this.SplitC.Panel2.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.SplitC)).EndInit();
            this.SplitC.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.PanelControlEdition)).EndInit();
            this.PanelControlEdition.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.PanelControlEdition_01)).EndInit();
            this.PanelControlEdition_01.ResumeLayout(false);
            this.PanelControlEdition_01.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.ComboBoxControlType.Properties)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.TextEditControlOrder.Properties)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.TextEditControlParentId.Properties)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.TextEditControlName.Properties)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.TextEditControlCode.Properties)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.TextEditControlId.Properties)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.PanelControlEditionButtons)).EndInit();
            this.PanelControlEditionButtons.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.LayoutC)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.Root)).EndInit();
            this.ResumeLayout(false);
            this.PerformLayout();

        }

        #endregion

        private DevExpress.XtraBars.Ribbon.RibbonControl RibbonControlFormDesigner;
        private DevExpress.XtraBars.Ribbon.RibbonPage RibbonPageFormDesigner;
        private DevExpress.XtraBars.Ribbon.RibbonPageGroup RibbonPageGroupFormMainData;
        private DevExpress.XtraBars.Ribbon.RibbonStatusBar ribbonStatusBar;
        private DevExpress.XtraBars.BarStaticItem BarStaticItemFormId;
        private DevExpress.XtraBars.BarStaticItem BarStaticItemFormCode;
        private DevExpress.XtraBars.BarStaticItem BarStaticItemFormName;
        private DevExpress.XtraBars.BarButtonItem BarButtonItemNewPage;
        private DevExpress.XtraBars.Ribbon.RibbonPageGroup ribbonPageGroup1;
        private DevExpress.XtraBars.BarStaticItem BarStaticItemCurrentPageId;
        private DevExpress.XtraBars.BarButtonItem BarButtonItemPageProperties;
        private DevExpress.XtraBars.BarButtonItem BarButtonItemPreviousPage;
        private DevExpress.XtraBars.BarButtonItem BarButtonItemNextPage;
        private DevExpress.XtraBars.BarButtonItem BarButtonItemFormProperties;
        private DevExpress.XtraBars.BarButtonItem BarButtonItemMovePageBefore;
        private DevExpress.XtraBars.BarButtonItem BarButtonItemMovePageAfter;
        private DevExpress.XtraBars.BarButtonItem BarButtonItemFirstPage;
        private DevExpress.XtraBars.BarButtonItem BarButtonItemLastPage;
        private DevExpress.XtraEditors.SplitContainerControl SplitC;
        private DevExpress.XtraEditors.PanelControl PanelControlEdition;
        private DevExpress.XtraEditors.PanelControl PanelControlEditionButtons;
        private DevExpress.XtraEditors.SimpleButton SimpleButtonControlCancelChanges;
        private DevExpress.XtraEditors.SimpleButton SimpleButtonControlSaveChanges;
        private DevExpress.XtraEditors.SimpleButton SimpleButtonControlProperties;
        private DevExpress.XtraEditors.PanelControl PanelControlEdition_01;
        private DevExpress.XtraEditors.TextEdit TextEditControlId;
        private DevExpress.XtraEditors.LabelControl LabelControlId;
        private DevExpress.XtraBars.BarButtonItem BarButtonItemPanel;
        private DevExpress.XtraBars.BarButtonItem BarButtonItemGroup;
        private DevExpress.XtraBars.BarButtonItem BarButtonItemLabel;
        private DevExpress.XtraBars.BarButtonItem BarButtonItemTextEdit;
        private DevExpress.XtraBars.Ribbon.RibbonPageGroup RibbonPageGroupNewControl;
        private DevExpress.XtraEditors.TextEdit TextEditControlCode;
        private DevExpress.XtraEditors.LabelControl labelControl1;
        private DevExpress.XtraEditors.TextEdit TextEditControlName;
        private DevExpress.XtraEditors.LabelControl labelControl2;
        private DevExpress.XtraEditors.TextEdit TextEditControlOrder;
        private DevExpress.XtraEditors.LabelControl labelControl4;
        private DevExpress.XtraEditors.TextEdit TextEditControlParentId;
        private DevExpress.XtraEditors.LabelControl labelControl3;
        private DevExpress.XtraEditors.ComboBoxEdit ComboBoxControlType;
        private DevExpress.XtraEditors.SimpleButton SimpleButtonControlOrderPlus;
        private DevExpress.XtraEditors.SimpleButton SimpleButtonControlOrderMinus;
        private DevExpress.XtraBars.BarButtonItem BarButtonItemComboBox;
        private DevExpress.XtraBars.BarButtonItem BarButtonItemRadio;
        private DevExpress.XtraBars.BarButtonItem BarButtonItemOption;
        private DevExpress.XtraBars.BarButtonItem BarButtonItemCheck;
        private DevExpress.XtraBars.BarButtonItem BarButtonItemImage;
        private DevExpress.XtraBars.BarStaticItem BarStaticItemCurrentPageCode;
        private DevExpress.XtraBars.BarButtonItem BarButtonItemPagePreview;
        private DevExpress.XtraBars.BarButtonItem BarButtonItemSelectAll;
        private DevExpress.XtraBars.BarButtonItem BarButtonItemUnselectAll;
        private DevExpress.XtraBars.Ribbon.RibbonPageGroup ribbonPageGroup2;
        private DevExpress.XtraLayout.LayoutControl LayoutC;
        private DevExpress.XtraLayout.LayoutControlGroup Root;
    }
}

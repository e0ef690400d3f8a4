namespace SymeNexW
{
    partial class FrmMain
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

        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            this.RibbonControl1 = new DevExpress.XtraBars.Ribbon.RibbonControl();
            this.skinRibbonGalleryBarItem1 = new DevExpress.XtraBars.SkinRibbonGalleryBarItem();
            this.skinPaletteRibbonGalleryBarItem1 = new DevExpress.XtraBars.SkinPaletteRibbonGalleryBarItem();
            this.BarButtonItemDbDictionary = new DevExpress.XtraBars.BarButtonItem();
            this.BarButtonItemSql = new DevExpress.XtraBars.BarButtonItem();
            this.BarButtonItemForms = new DevExpress.XtraBars.BarButtonItem();
            this.BarButtonItemCheckDbModel = new DevExpress.XtraBars.BarButtonItem();
            this.BarButtonItemUsers = new DevExpress.XtraBars.BarButtonItem();
            this.BarButtonItemGroups = new DevExpress.XtraBars.BarButtonItem();
            this.BarButtonItemLog = new DevExpress.XtraBars.BarButtonItem();
            this.BarStaticItemUserNameCaption = new DevExpress.XtraBars.BarStaticItem();
            this.BarStaticItemUserName = new DevExpress.XtraBars.BarStaticItem();
            this.barButtonItemPages = new DevExpress.XtraBars.BarButtonItem();
            this.barButtonItemControls = new DevExpress.XtraBars.BarButtonItem();
            this.barButtonItemDataSources = new DevExpress.XtraBars.BarButtonItem();
            this.BarButtonItemSelectForm = new DevExpress.XtraBars.BarButtonItem();
            this.RibbonPageMasterData = new DevExpress.XtraBars.Ribbon.RibbonPage();
            this.RibbonPageGroupSelectForm = new DevExpress.XtraBars.Ribbon.RibbonPageGroup();
            this.ribbonPageGroup3 = new DevExpress.XtraBars.Ribbon.RibbonPageGroup();
            this.RibbonPageFormDesign = new DevExpress.XtraBars.Ribbon.RibbonPage();
            this.RibbonPageGroupMasterTables = new DevExpress.XtraBars.Ribbon.RibbonPageGroup();
            this.RibbonPageAdministrador = new DevExpress.XtraBars.Ribbon.RibbonPage();
            this.RibbonPageGroupDatabase = new DevExpress.XtraBars.Ribbon.RibbonPageGroup();
            this.ribbonPageGroup4 = new DevExpress.XtraBars.Ribbon.RibbonPageGroup();
            this.RibbonPageView = new DevExpress.XtraBars.Ribbon.RibbonPage();
            this.ribbonPageGroup2 = new DevExpress.XtraBars.Ribbon.RibbonPageGroup();
            this.RibbonPageHelp = new DevExpress.XtraBars.Ribbon.RibbonPage();
            this.RibbonPageGroupLog = new DevExpress.XtraBars.Ribbon.RibbonPageGroup();
            this.repositoryItemComboBox1 = new DevExpress.XtraEditors.Repository.RepositoryItemComboBox();
            this.repositoryItemComboBox2 = new DevExpress.XtraEditors.Repository.RepositoryItemComboBox();
            this.repositoryItemComboBox3 = new DevExpress.XtraEditors.Repository.RepositoryItemComboBox();
            this.ribbonStatusBar1 = new DevExpress.XtraBars.Ribbon.RibbonStatusBar();
            this.documentManager1 = new DevExpress.XtraBars.Docking2010.DocumentManager(this.components);
            this.tabbedView1 = new DevExpress.XtraBars.Docking2010.Views.Tabbed.TabbedView(this.components);
            this.BCI_AdminMode = new DevExpress.XtraBars.BarCheckItem();
            ((System.ComponentModel.ISupportInitialize)(this.RibbonControl1)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.repositoryItemComboBox1)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.repositoryItemComboBox2)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.repositoryItemComboBox3)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.documentManager1)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.tabbedView1)).BeginInit();
            this.SuspendLayout();
            // 
            // RibbonControl1
            // 
            this.RibbonControl1.ExpandCollapseItem.Id = 0;
            this.RibbonControl1.Items.AddRange(new DevExpress.XtraBars.BarItem[] {
            this.RibbonControl1.ExpandCollapseItem,
            this.skinRibbonGalleryBarItem1,
            this.skinPaletteRibbonGalleryBarItem1,
            this.BarButtonItemDbDictionary,
            this.BarButtonItemSql,
            this.BarButtonItemForms,
            this.BarButtonItemCheckDbModel,
            this.BarButtonItemUsers,
            this.BarButtonItemGroups,
            this.BarButtonItemLog,
            this.BarStaticItemUserNameCaption,
            this.BarStaticItemUserName,
            this.barButtonItemPages,
            this.barButtonItemControls,
            this.barButtonItemDataSources,
            this.BarButtonItemSelectForm,
            this.BCI_AdminMode});
            this.RibbonControl1.Location = new System.Drawing.Point(0, 0);
            this.RibbonControl1.MaxItemId = 20;
            this.RibbonControl1.MdiMergeStyle = DevExpress.XtraBars.Ribbon.RibbonMdiMergeStyle.Always;
            this.RibbonControl1.Name = "RibbonControl1";
            this.RibbonControl1.Pages.AddRange(new DevExpress.XtraBars.Ribbon.RibbonPage[] {
            this.RibbonPageMasterData,
            this.RibbonPageFormDesign,
            this.RibbonPageAdministrador,
            this.RibbonPageView,
            this.RibbonPageHelp});
            this.RibbonControl1.RepositoryItems.AddRange(new DevExpress.XtraEditors.Repository.RepositoryItem[] {
            this.repositoryItemComboBox1,
            this.repositoryItemComboBox2,
            this.repositoryItemComboBox3});
            this.RibbonControl1.Size = new System.Drawing.Size(1155, 158);
            this.RibbonControl1.StatusBar = this.ribbonStatusBar1;
            this.RibbonControl1.Merge += new DevExpress.XtraBars.Ribbon.RibbonMergeEventHandler(this.RibbonControl1_Merge);
            this.RibbonControl1.BeforeUnMerge += new DevExpress.XtraBars.Ribbon.RibbonMergeEventHandler(this.RibbonControl1_BeforeUnMerge);
            this.RibbonControl1.Click += new System.EventHandler(this.RibbonControl1_Click);
            // 
            // skinRibbonGalleryBarItem1
            // 
            this.skinRibbonGalleryBarItem1.Caption = "skinRibbonGalleryBarItem1";
            this.skinRibbonGalleryBarItem1.Id = 1;
            this.skinRibbonGalleryBarItem1.Name = "skinRibbonGalleryBarItem1";
            // 
            // skinPaletteRibbonGalleryBarItem1
            // 
            this.skinPaletteRibbonGalleryBarItem1.Caption = "skinPaletteRibbonGalleryBarItem1";
            this.skinPaletteRibbonGalleryBarItem1.Id = 2;
            this.skinPaletteRibbonGalleryBarItem1.Name = "skinPaletteRibbonGalleryBarItem1";
            // 
            // BarButtonItemDbDictionary
            // 
            this.BarButtonItemDbDictionary.AccessibleDescription = "Image: FieldList";
            this.BarButtonItemDbDictionary.Caption = "Diccionario";
            this.BarButtonItemDbDictionary.Id = 3;
            this.BarButtonItemDbDictionary.Name = "BarButtonItemDbDictionary";
            this.BarButtonItemDbDictionary.ItemClick += new DevExpress.XtraBars.ItemClickEventHandler(this.BarButtonItemDbDictionary_ItemClick);
            // 
            // BarButtonItemSql
            // 
            this.BarButtonItemSql.AccessibleDescription = "Image: DbConnection";
            this.BarButtonItemSql.Caption = "Ejecutar SQL";
            this.BarButtonItemSql.Id = 4;
            this.BarButtonItemSql.Name = "BarButtonItemSql";
            this.BarButtonItemSql.ItemClick += new DevExpress.XtraBars.ItemClickEventHandler(this.BarButtonItemSql_ItemClick);
            // 
            // BarButtonItemForms
            // 
            this.BarButtonItemForms.AccessibleDescription = "Image: Window";
            this.BarButtonItemForms.Caption = "Formularios";
            this.BarButtonItemForms.Id = 5;
            this.BarButtonItemForms.Name = "BarButtonItemForms";
            this.BarButtonItemForms.ItemClick += new DevExpress.XtraBars.ItemClickEventHandler(this.BarButtonItemForms_ItemClick);
            // 
            // BarButtonItemCheckDbModel
            // 
            this.BarButtonItemCheckDbModel.AccessibleDescription = "Image: UpdateData";
            this.BarButtonItemCheckDbModel.Caption = "Comprobar estructura base datos";
            this.BarButtonItemCheckDbModel.Id = 6;
            this.BarButtonItemCheckDbModel.Name = "BarButtonItemCheckDbModel";
            this.BarButtonItemCheckDbModel.ItemClick += new DevExpress.XtraBars.ItemClickEventHandler(this.BarButtonItemCheckDbModel_ItemClick);
            // 
            // BarButtonItemUsers
            // 
            this.BarButtonItemUsers.AccessibleDescription = "Image: Users";
            this.BarButtonItemUsers.Caption = "Usuarios";
            this.BarButtonItemUsers.Id = 7;
            this.BarButtonItemUsers.Name = "BarButtonItemUsers";
            this.BarButtonItemUsers.ItemClick += new DevExpress.XtraBars.ItemClickEventHandler(this.BarButtonItemUsers_ItemClick);
            // 
            // BarButtonItemGroups
            // 
            this.BarButtonItemGroups.AccessibleDescription = "Image: Group";
            this.BarButtonItemGroups.Caption = "Grupos";
            this.BarButtonItemGroups.Id = 8;
            this.BarButtonItemGroups.Name = "BarButtonItemGroups";
            this.BarButtonItemGroups.ItemClick += new DevExpress.XtraBars.ItemClickEventHandler(this.BarButtonItemGroups_ItemClick);
            // 
            // BarButtonItemLog
            // 
            this.BarButtonItemLog.AccessibleDescription = "Image: List";
            this.BarButtonItemLog.Caption = "Log";
            this.BarButtonItemLog.Id = 9;
            this.BarButtonItemLog.Name = "BarButtonItemLog";
            this.BarButtonItemLog.ItemClick += new DevExpress.XtraBars.ItemClickEventHandler(this.BarButtonItemLog_ItemClick);
            // 
            // BarStaticItemUserNameCaption
            // 
            this.BarStaticItemUserNameCaption.Caption = "Usuario";
            this.BarStaticItemUserNameCaption.Id = 10;
            this.BarStaticItemUserNameCaption.Name = "BarStaticItemUserNameCaption";
            // 
            // BarStaticItemUserName
            // 
            this.BarStaticItemUserName.Caption = "{{UserName}}";
            this.BarStaticItemUserName.Id = 11;
            this.BarStaticItemUserName.Name = "BarStaticItemUserName";
            // 
            // barButtonItemPages
            // 
            this.barButtonItemPages.AccessibleDescription = "Image: Pages";
            this.barButtonItemPages.Caption = "Páginas";
            this.barButtonItemPages.Id = 12;
            this.barButtonItemPages.Name = "barButtonItemPages";
            this.barButtonItemPages.ItemClick += new DevExpress.XtraBars.ItemClickEventHandler(this.BarButtonItemPages_ItemClick);
            // 
            // barButtonItemControls
            // 
            this.barButtonItemControls.AccessibleDescription = "Image: Field";
            this.barButtonItemControls.Caption = "Controles";
            this.barButtonItemControls.Id = 13;
            this.barButtonItemControls.Name = "barButtonItemControls";
            this.barButtonItemControls.ItemClick += new DevExpress.XtraBars.ItemClickEventHandler(this.BarButtonItemControls_ItemClick);
            // 
            // barButtonItemDataSources
            // 
            this.barButtonItemDataSources.AccessibleDescription = "Image: DataSource";
            this.barButtonItemDataSources.Caption = "Data Sources";
            this.barButtonItemDataSources.Id = 14;
            this.barButtonItemDataSources.Name = "barButtonItemDataSources";
            this.barButtonItemDataSources.ItemClick += new DevExpress.XtraBars.ItemClickEventHandler(this.BarButtonItemDataSources_ItemClick);
            // 
            // BarButtonItemSelectForm
            // 
            this.BarButtonItemSelectForm.AccessibleDescription = "Image: EditFile";
            this.BarButtonItemSelectForm.Caption = "Seleccionar formulario";
            this.BarButtonItemSelectForm.Id = 18;
            this.BarButtonItemSelectForm.Name = "BarButtonItemSelectForm";
            this.BarButtonItemSelectForm.ItemClick += new DevExpress.XtraBars.ItemClickEventHandler(this.BarButtonItemSelectForm_ItemClick);
            // 
            // RibbonPageMasterData
            // 
            this.RibbonPageMasterData.Groups.AddRange(new DevExpress.XtraBars.Ribbon.RibbonPageGroup[] {
            this.RibbonPageGroupSelectForm,
            this.ribbonPageGroup3});
            this.RibbonPageMasterData.Name = "RibbonPageMasterData";
            this.RibbonPageMasterData.Text = "Principal";
            // 
            // RibbonPageGroupSelectForm
            // 
            this.RibbonPageGroupSelectForm.ItemLinks.Add(this.BarButtonItemSelectForm);
            this.RibbonPageGroupSelectForm.Name = "RibbonPageGroupSelectForm";
            this.RibbonPageGroupSelectForm.Text = "Seleccionar formulario";
            // 
            // ribbonPageGroup3
            // 
            this.ribbonPageGroup3.Name = "ribbonPageGroup3";
            this.ribbonPageGroup3.Text = "Últimos formularios";
            this.ribbonPageGroup3.Visible = false;
            // 
            // RibbonPageFormDesign
            // 
            this.RibbonPageFormDesign.Groups.AddRange(new DevExpress.XtraBars.Ribbon.RibbonPageGroup[] {
            this.RibbonPageGroupMasterTables});
            this.RibbonPageFormDesign.Name = "RibbonPageFormDesign";
            this.RibbonPageFormDesign.Text = "Diseñar formularios";
            // 
            // RibbonPageGroupMasterTables
            // 
            this.RibbonPageGroupMasterTables.ItemLinks.Add(this.BarButtonItemGroups);
            this.RibbonPageGroupMasterTables.ItemLinks.Add(this.BarButtonItemForms);
            this.RibbonPageGroupMasterTables.ItemLinks.Add(this.barButtonItemPages);
            this.RibbonPageGroupMasterTables.ItemLinks.Add(this.barButtonItemControls);
            this.RibbonPageGroupMasterTables.ItemLinks.Add(this.barButtonItemDataSources);
            this.RibbonPageGroupMasterTables.Name = "RibbonPageGroupMasterTables";
            this.RibbonPageGroupMasterTables.Text = "Maestros";
            // 
            // RibbonPageAdministrador
            // 
            this.RibbonPageAdministrador.Groups.AddRange(new DevExpress.XtraBars.Ribbon.RibbonPageGroup[] {
            this.RibbonPageGroupDatabase,
            this.ribbonPageGroup4});
            this.RibbonPageAdministrador.Name = "RibbonPageAdministrador";
            this.RibbonPageAdministrador.Text = "Administrador";
            // 
            // RibbonPageGroupDatabase
            // 
            this.RibbonPageGroupDatabase.ItemLinks.Add(this.BarButtonItemCheckDbModel);
            this.RibbonPageGroupDatabase.ItemLinks.Add(this.BarButtonItemDbDictionary);
            this.RibbonPageGroupDatabase.ItemLinks.Add(this.BarButtonItemSql);
            this.RibbonPageGroupDatabase.Name = "RibbonPageGroupDatabase";
            this.RibbonPageGroupDatabase.Text = "Base de datos";
            // 
            // ribbonPageGroup4
            // 
            this.ribbonPageGroup4.ItemLinks.Add(this.BarButtonItemUsers);
            this.ribbonPageGroup4.Name = "ribbonPageGroup4";
            this.ribbonPageGroup4.Text = "Usuarios y permisos";
            // 
            // RibbonPageView
            // 
            this.RibbonPageView.Groups.AddRange(new DevExpress.XtraBars.Ribbon.RibbonPageGroup[] {
            this.ribbonPageGroup2});
            this.RibbonPageView.Name = "RibbonPageView";
            this.RibbonPageView.Text = "Vista";
            // 
            // ribbonPageGroup2
            // 
            this.ribbonPageGroup2.ItemLinks.Add(this.skinRibbonGalleryBarItem1);
            this.ribbonPageGroup2.ItemLinks.Add(this.skinPaletteRibbonGalleryBarItem1);
            this.ribbonPageGroup2.Name = "ribbonPageGroup2";
            this.ribbonPageGroup2.Text = "Skin";
            // 
            // RibbonPageHelp
            // 
            this.RibbonPageHelp.Groups.AddRange(new DevExpress.XtraBars.Ribbon.RibbonPageGroup[] {
            this.RibbonPageGroupLog});
            this.RibbonPageHelp.Name = "RibbonPageHelp";
            this.RibbonPageHelp.Text = "Ayuda";
            // 
            // RibbonPageGroupLog
            // 
            this.RibbonPageGroupLog.ItemLinks.Add(this.BarButtonItemLog);
            this.RibbonPageGroupLog.Name = "RibbonPageGroupLog";
            this.RibbonPageGroupLog.Text = "Log";
            // 
            // repositoryItemComboBox1
            // 
            this.repositoryItemComboBox1.AutoHeight = false;
            this.repositoryItemComboBox1.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] {
            new DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)});
            this.repositoryItemComboBox1.Name = "repositoryItemComboBox1";
            // 
            // repositoryItemComboBox2
            // 
            this.repositoryItemComboBox2.AutoHeight = false;
            this.repositoryItemComboBox2.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] {
            new DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)});
            this.repositoryItemComboBox2.Name = "repositoryItemComboBox2";
            // 
            // repositoryItemComboBox3
            // 
            this.repositoryItemComboBox3.AutoHeight = false;
            this.repositoryItemComboBox3.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] {
            new DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)});
            this.repositoryItemComboBox3.Name = "repositoryItemComboBox3";
            // 
            // ribbonStatusBar1
            // 
            this.ribbonStatusBar1.ItemLinks.Add(this.BarStaticItemUserNameCaption);
            this.ribbonStatusBar1.ItemLinks.Add(this.BarStaticItemUserName);
            this.ribbonStatusBar1.ItemLinks.Add(this.BCI_AdminMode);
            this.ribbonStatusBar1.Location = new System.Drawing.Point(0, 667);
            this.ribbonStatusBar1.Name = "ribbonStatusBar1";
            this.ribbonStatusBar1.Ribbon = this.RibbonControl1;
            this.ribbonStatusBar1.Size = new System.Drawing.Size(1155, 24);
            // 
            // documentManager1
            // 
            this.documentManager1.MdiParent = this;
            this.documentManager1.MenuManager = this.RibbonControl1;
            this.documentManager1.View = this.tabbedView1;
            this.documentManager1.ViewCollection.AddRange(new DevExpress.XtraBars.Docking2010.Views.BaseView[] {
            this.tabbedView1});
            // 
            // BCI_AdminMode
            // 
            this.BCI_AdminMode.Caption = "Admin mode OFF";
            this.BCI_AdminMode.Id = 19;
            this.BCI_AdminMode.Name = "BCI_AdminMode";
            // 
            // FrmMain
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(1155, 691);
            this.Controls.Add(this.ribbonStatusBar1);
            this.Controls.Add(this.RibbonControl1);
            this.IsMdiContainer = true;
            this.Name = "FrmMain";
            this.Ribbon = this.RibbonControl1;
            this.StatusBar = this.ribbonStatusBar1;
            this.Text = "SymeNex  -  Diseño de formularios";
            this.FormClosing += new System.Windows.Forms.FormClosingEventHandler(this.FrmMain_FormClosing);
            this.Load += new System.EventHandler(this.FrmMain_Load);
            this.Shown += new System.EventHandler(this.FrmMain_Shown);
            ((System.ComponentModel.ISupportInitialize)(this.RibbonControl1)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.repositoryItemComboBox1)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.repositoryItemComboBox2)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.repositoryItemComboBox3)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.documentManager1)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.tabbedView1)).EndInit();
            this.ResumeLayout(false);
            this.PerformLayout();

        }

        private DevExpress.XtraBars.Ribbon.RibbonControl RibbonControl1;
        private DevExpress.XtraBars.Ribbon.RibbonPage RibbonPageMasterData;
        private DevExpress.XtraBars.Ribbon.RibbonPageGroup RibbonPageGroupMasterTables;
        private DevExpress.XtraBars.SkinRibbonGalleryBarItem skinRibbonGalleryBarItem1;
        private DevExpress.XtraBars.SkinPaletteRibbonGalleryBarItem skinPaletteRibbonGalleryBarItem1;
        private DevExpress.XtraBars.Ribbon.RibbonPage RibbonPageView;
        private DevExpress.XtraBars.Ribbon.RibbonPageGroup ribbonPageGroup2;
        private DevExpress.XtraBars.Ribbon.RibbonPage RibbonPageHelp;
        private DevExpress.XtraBars.Ribbon.RibbonPageGroup RibbonPageGroupLog;
        private DevExpress.XtraBars.BarButtonItem BarButtonItemDbDictionary;
        private DevExpress.XtraBars.Ribbon.RibbonPage RibbonPageAdministrador;
        private DevExpress.XtraBars.Ribbon.RibbonPageGroup RibbonPageGroupDatabase;
        private DevExpress.XtraBars.BarButtonItem BarButtonItemSql;
        private DevExpress.XtraBars.Docking2010.DocumentManager documentManager1;
        private DevExpress.XtraBars.Docking2010.Views.Tabbed.TabbedView tabbedView1;
        private DevExpress.XtraBars.BarButtonItem BarButtonItemForms;
        private DevExpress.XtraBars.Ribbon.RibbonStatusBar ribbonStatusBar1;
        private DevExpress.XtraBars.BarButtonItem BarButtonItemCheckDbModel;
        private DevExpress.XtraBars.BarButtonItem BarButtonItemUsers;
        private DevExpress.XtraBars.Ribbon.RibbonPageGroup ribbonPageGroup4;
        private DevExpress.XtraBars.BarButtonItem BarButtonItemGroups;
        private DevExpress.XtraBars.BarButtonItem BarButtonItemLog;
        private DevExpress.XtraBars.BarStaticItem BarStaticItemUserNameCaption;
        private DevExpress.XtraBars.BarStaticItem BarStaticItemUserName;
        private DevExpress.XtraBars.BarButtonItem barButtonItemPages;
        private DevExpress.XtraBars.BarButtonItem barButtonItemControls;
        private DevExpress.XtraBars.BarButtonItem barButtonItemDataSources;
        private DevExpress.XtraEditors.Repository.RepositoryItemComboBox repositoryItemComboBox2;
        private DevExpress.XtraEditors.Repository.RepositoryItemComboBox repositoryItemComboBox3;
        private DevExpress.XtraEditors.Repository.RepositoryItemComboBox repositoryItemComboBox1;
        private DevExpress.XtraBars.BarButtonItem BarButtonItemSelectForm;
        private DevExpress.XtraBars.Ribbon.RibbonPageGroup RibbonPageGroupSelectForm;
        private DevExpress.XtraBars.Ribbon.RibbonPageGroup ribbonPageGroup3;
        private DevExpress.XtraBars.Ribbon.RibbonPage RibbonPageFormDesign;
        private DevExpress.XtraBars.BarCheckItem BCI_AdminMode;
    }
}

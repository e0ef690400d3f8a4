namespace DorriTix
{
    partial class FrmDocs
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
            this.ribbon = new DevExpress.XtraBars.Ribbon.RibbonControl();
            this.CoTipoDoc = new DevExpress.XtraBars.BarEditItem();
            this.repositoryItemComboBox1 = new DevExpress.XtraEditors.Repository.RepositoryItemComboBox();
            this.BarButtonItemRefresh = new DevExpress.XtraBars.BarButtonItem();
            this.BarButtonItemNewDoc = new DevExpress.XtraBars.BarButtonItem();
            this.BarButtonItemEditDoc = new DevExpress.XtraBars.BarButtonItem();
            this.BarButtonItemDeleteDoc = new DevExpress.XtraBars.BarButtonItem();
            this.BarButtonItemPrintDoc = new DevExpress.XtraBars.BarButtonItem();
            this.BarButtonItemPreview = new DevExpress.XtraBars.BarButtonItem();
            this.BarSubItemExportDoc = new DevExpress.XtraBars.BarSubItem();
            this.BarButtonItemExportToPdf = new DevExpress.XtraBars.BarButtonItem();
            this.BarButtonItemExportToXlsx = new DevExpress.XtraBars.BarButtonItem();
            this.BarButtonItemExportToDocx = new DevExpress.XtraBars.BarButtonItem();
            this.BarButtonItemClose = new DevExpress.XtraBars.BarButtonItem();
            this.BarButtonItemDuplicate = new DevExpress.XtraBars.BarButtonItem();
            this.CoTipoCV = new DevExpress.XtraBars.BarEditItem();
            this.repositoryItemComboBox2 = new DevExpress.XtraEditors.Repository.RepositoryItemComboBox();
            this.RibbonPageDocs = new DevExpress.XtraBars.Ribbon.RibbonPage();
            this.ribbonPageGroup1 = new DevExpress.XtraBars.Ribbon.RibbonPageGroup();
            this.RibbonPageGroupEdit = new DevExpress.XtraBars.Ribbon.RibbonPageGroup();
            this.RibbonPageGroupReporting = new DevExpress.XtraBars.Ribbon.RibbonPageGroup();
            this.ribbonPageGroup2 = new DevExpress.XtraBars.Ribbon.RibbonPageGroup();
            this.repositoryItemCheckedComboBoxEdit1 = new DevExpress.XtraEditors.Repository.RepositoryItemCheckedComboBoxEdit();
            this.ribbonStatusBar = new DevExpress.XtraBars.Ribbon.RibbonStatusBar();
            this.panelControl1 = new DevExpress.XtraEditors.PanelControl();
            this.GridDocs = new DevExpress.XtraGrid.GridControl();
            this.gridView1 = new DevExpress.XtraGrid.Views.Grid.GridView();
            ((System.ComponentModel.ISupportInitialize)(this.ribbon)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.repositoryItemComboBox1)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.repositoryItemComboBox2)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.repositoryItemCheckedComboBoxEdit1)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.panelControl1)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.GridDocs)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.gridView1)).BeginInit();
            this.SuspendLayout();
            // 
            // ribbon
            // 
            this.ribbon.ExpandCollapseItem.Id = 0;
            this.ribbon.Items.AddRange(new DevExpress.XtraBars.BarItem[] {
            this.ribbon.ExpandCollapseItem,
            this.CoTipoDoc,
            this.BarButtonItemRefresh,
            this.BarButtonItemNewDoc,
            this.BarButtonItemEditDoc,
            this.BarButtonItemDeleteDoc,
            this.BarButtonItemPrintDoc,
            this.BarButtonItemPreview,
            this.BarSubItemExportDoc,
            this.BarButtonItemExportToPdf,
            this.BarButtonItemExportToXlsx,
            this.BarButtonItemExportToDocx,
            this.BarButtonItemClose,
            this.BarButtonItemDuplicate,
            this.CoTipoCV});
            this.ribbon.Location = new System.Drawing.Point(0, 0);
            this.ribbon.MaxItemId = 16;
            this.ribbon.Name = "ribbon";
            this.ribbon.Pages.AddRange(new DevExpress.XtraBars.Ribbon.RibbonPage[] {
            this.RibbonPageDocs});
            this.ribbon.RepositoryItems.AddRange(new DevExpress.XtraEditors.Repository.RepositoryItem[] {
            this.repositoryItemCheckedComboBoxEdit1,
            this.repositoryItemComboBox1,
            this.repositoryItemComboBox2});
            this.ribbon.Size = new System.Drawing.Size(813, 158);
            this.ribbon.StatusBar = this.ribbonStatusBar;
            // 
            // CoTipoDoc
            // 
            this.CoTipoDoc.Caption = "Tipo documento";
            this.CoTipoDoc.Edit = this.repositoryItemComboBox1;
            this.CoTipoDoc.EditWidth = 75;
            this.CoTipoDoc.Id = 2;
            this.CoTipoDoc.Name = "CoTipoDoc";
            this.CoTipoDoc.ItemClick += new DevExpress.XtraBars.ItemClickEventHandler(this.CoTipoDoc_ItemClick);
            // 
            // repositoryItemComboBox1
            // 
            this.repositoryItemComboBox1.AutoHeight = false;
            this.repositoryItemComboBox1.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] {
            new DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)});
            this.repositoryItemComboBox1.Name = "repositoryItemComboBox1";
            // 
            // BarButtonItemRefresh
            // 
            this.BarButtonItemRefresh.Caption = "Rehacer lista";
            this.BarButtonItemRefresh.Id = 3;
            this.BarButtonItemRefresh.Name = "BarButtonItemRefresh";
            this.BarButtonItemRefresh.ItemClick += new DevExpress.XtraBars.ItemClickEventHandler(this.BarButtonItemRefresh_ItemClick);
            // 
            // BarButtonItemNewDoc
            // 
            this.BarButtonItemNewDoc.Caption = "Nuevo";
            this.BarButtonItemNewDoc.Id = 4;
            this.BarButtonItemNewDoc.Name = "BarButtonItemNewDoc";
            this.BarButtonItemNewDoc.ItemClick += new DevExpress.XtraBars.ItemClickEventHandler(this.BarButtonItemNewDoc_ItemClick);
            // 
            // BarButtonItemEditDoc
            // 
            this.BarButtonItemEditDoc.Caption = "Editar";
            this.BarButtonItemEditDoc.Id = 5;
            this.BarButtonItemEditDoc.Name = "BarButtonItemEditDoc";
            this.BarButtonItemEditDoc.ItemClick += new DevExpress.XtraBars.ItemClickEventHandler(this.BarButtonItemEditDoc_ItemClick);
            // 
            // BarButtonItemDeleteDoc
            // 
            this.BarButtonItemDeleteDoc.Caption = "Borrar";
            this.BarButtonItemDeleteDoc.Id = 6;
            this.BarButtonItemDeleteDoc.Name = "BarButtonItemDeleteDoc";
            // 
            // BarButtonItemPrintDoc
            // 
            this.BarButtonItemPrintDoc.Caption = "Imprimir";
            this.BarButtonItemPrintDoc.Id = 7;
            this.BarButtonItemPrintDoc.Name = "BarButtonItemPrintDoc";
            // 
            // BarButtonItemPreview
            // 
            this.BarButtonItemPreview.Caption = "Vista previa";
            this.BarButtonItemPreview.Id = 8;
            this.BarButtonItemPreview.Name = "BarButtonItemPreview";
            this.BarButtonItemPreview.ItemClick += new DevExpress.XtraBars.ItemClickEventHandler(this.BarButtonItemPreview_ItemClick);
            // 
            // BarSubItemExportDoc
            // 
            this.BarSubItemExportDoc.Caption = "Exportar";
            this.BarSubItemExportDoc.Id = 9;
            this.BarSubItemExportDoc.LinksPersistInfo.AddRange(new DevExpress.XtraBars.LinkPersistInfo[] {
            new DevExpress.XtraBars.LinkPersistInfo(this.BarButtonItemExportToPdf),
            new DevExpress.XtraBars.LinkPersistInfo(this.BarButtonItemExportToXlsx),
            new DevExpress.XtraBars.LinkPersistInfo(this.BarButtonItemExportToDocx)});
            this.BarSubItemExportDoc.Name = "BarSubItemExportDoc";
            // 
            // BarButtonItemExportToPdf
            // 
            this.BarButtonItemExportToPdf.Caption = "Exportar a PDF";
            this.BarButtonItemExportToPdf.Id = 10;
            this.BarButtonItemExportToPdf.Name = "BarButtonItemExportToPdf";
            // 
            // BarButtonItemExportToXlsx
            // 
            this.BarButtonItemExportToXlsx.Caption = "Exportar a Excel";
            this.BarButtonItemExportToXlsx.Id = 11;
            this.BarButtonItemExportToXlsx.Name = "BarButtonItemExportToXlsx";
            // 
            // BarButtonItemExportToDocx
            // 
            this.BarButtonItemExportToDocx.Caption = "Exportar a Word";
            this.BarButtonItemExportToDocx.Id = 12;
            this.BarButtonItemExportToDocx.Name = "BarButtonItemExportToDocx";
            // 
            // BarButtonItemClose
            // 
            this.BarButtonItemClose.Caption = "Cerrar";
            this.BarButtonItemClose.Id = 13;
            this.BarButtonItemClose.Name = "BarButtonItemClose";
            // 
            // BarButtonItemDuplicate
            // 
            this.BarButtonItemDuplicate.Caption = "Duplicar";
            this.BarButtonItemDuplicate.Id = 14;
            this.BarButtonItemDuplicate.Name = "BarButtonItemDuplicate";
            // 
            // CoTipoCV
            // 
            this.CoTipoCV.Caption = "Compras / Ventas";
            this.CoTipoCV.Edit = this.repositoryItemComboBox2;
            this.CoTipoCV.EditWidth = 75;
            this.CoTipoCV.Id = 15;
            this.CoTipoCV.Name = "CoTipoCV";
            this.CoTipoCV.ItemClick += new DevExpress.XtraBars.ItemClickEventHandler(this.CoTipoCV_ItemClick);
            // 
            // repositoryItemComboBox2
            // 
            this.repositoryItemComboBox2.AutoHeight = false;
            this.repositoryItemComboBox2.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] {
            new DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)});
            this.repositoryItemComboBox2.Name = "repositoryItemComboBox2";
            // 
            // RibbonPageDocs
            // 
            this.RibbonPageDocs.Groups.AddRange(new DevExpress.XtraBars.Ribbon.RibbonPageGroup[] {
            this.ribbonPageGroup1,
            this.RibbonPageGroupEdit,
            this.RibbonPageGroupReporting,
            this.ribbonPageGroup2});
            this.RibbonPageDocs.Name = "RibbonPageDocs";
            this.RibbonPageDocs.Text = "Documentos";
            // 
            // ribbonPageGroup1
            // 
            this.ribbonPageGroup1.ItemLinks.Add(this.BarButtonItemRefresh);
            this.ribbonPageGroup1.ItemLinks.Add(this.CoTipoCV);
            this.ribbonPageGroup1.ItemLinks.Add(this.CoTipoDoc);
            this.ribbonPageGroup1.Name = "ribbonPageGroup1";
            this.ribbonPageGroup1.Text = "Tipo de documento";
            // 
            // RibbonPageGroupEdit
            // 
            this.RibbonPageGroupEdit.ItemLinks.Add(this.BarButtonItemNewDoc);
            this.RibbonPageGroupEdit.ItemLinks.Add(this.BarButtonItemEditDoc);
            this.RibbonPageGroupEdit.ItemLinks.Add(this.BarButtonItemDuplicate);
            this.RibbonPageGroupEdit.ItemLinks.Add(this.BarButtonItemDeleteDoc, true);
            this.RibbonPageGroupEdit.Name = "RibbonPageGroupEdit";
            this.RibbonPageGroupEdit.Text = "Edición de datos";
            // 
            // RibbonPageGroupReporting
            // 
            this.RibbonPageGroupReporting.ItemLinks.Add(this.BarButtonItemPrintDoc);
            this.RibbonPageGroupReporting.ItemLinks.Add(this.BarButtonItemPreview);
            this.RibbonPageGroupReporting.ItemLinks.Add(this.BarSubItemExportDoc);
            this.RibbonPageGroupReporting.Name = "RibbonPageGroupReporting";
            this.RibbonPageGroupReporting.Text = "Reporting";
            // 
            // ribbonPageGroup2
            // 
            this.ribbonPageGroup2.ItemLinks.Add(this.BarButtonItemClose);
            this.ribbonPageGroup2.Name = "ribbonPageGroup2";
            this.ribbonPageGroup2.Text = "Cerrar";
            // 
            // repositoryItemCheckedComboBoxEdit1
            // 
            this.repositoryItemCheckedComboBoxEdit1.AutoHeight = false;
            this.repositoryItemCheckedComboBoxEdit1.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] {
            new DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)});
            this.repositoryItemCheckedComboBoxEdit1.Name = "repositoryItemCheckedComboBoxEdit1";
            // 
            // ribbonStatusBar
            // 
            this.ribbonStatusBar.Location = new System.Drawing.Point(0, 508);
            this.ribbonStatusBar.Name = "ribbonStatusBar";
            this.ribbonStatusBar.Ribbon = this.ribbon;
            this.ribbonStatusBar.Size = new System.Drawing.Size(813, 24);
            // 
            // panelControl1
            // 
            this.panelControl1.Dock = System.Windows.Forms.DockStyle.Top;
            this.panelControl1.Location = new System.Drawing.Point(0, 158);
            this.panelControl1.Name = "panelControl1";
            this.panelControl1.Size = new System.Drawing.Size(813, 58);
            this.panelControl1.TabIndex = 2;
            // 
            // GridDocs
            // 
            this.GridDocs.Dock = System.Windows.Forms.DockStyle.Fill;
            this.GridDocs.Location = new System.Drawing.Point(0, 216);
            this.GridDocs.MainView = this.gridView1;
            this.GridDocs.MenuManager = this.ribbon;
            this.GridDocs.Name = "GridDocs";
            this.GridDocs.Size = new System.Drawing.Size(813, 292);
            this.GridDocs.TabIndex = 3;
            this.GridDocs.ViewCollection.AddRange(new DevExpress.XtraGrid.Views.Base.BaseView[] {
            this.gridView1});
            // 
            // gridView1
            // 
            this.gridView1.GridControl = this.GridDocs;
            this.gridView1.Name = "gridView1";
            this.gridView1.OptionsBehavior.Editable = false;
            this.gridView1.OptionsView.ShowAutoFilterRow = true;
            // 
            // FrmDocs
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(813, 532);
            this.Controls.Add(this.GridDocs);
            this.Controls.Add(this.panelControl1);
            this.Controls.Add(this.ribbonStatusBar);
            this.Controls.Add(this.ribbon);
            this.Name = "FrmDocs";
            this.Ribbon = this.ribbon;
            this.StatusBar = this.ribbonStatusBar;
            this.Text = "Lista de documentos";
            this.Load += new System.EventHandler(this.FrmDocs_Load);
            ((System.ComponentModel.ISupportInitialize)(this.ribbon)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.repositoryItemComboBox1)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.repositoryItemComboBox2)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.repositoryItemCheckedComboBoxEdit1)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.panelControl1)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.GridDocs)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.gridView1)).EndInit();
            this.ResumeLayout(false);
            this.PerformLayout();
        }

        private DevExpress.XtraBars.Ribbon.RibbonControl ribbon;
        private DevExpress.XtraBars.Ribbon.RibbonPage RibbonPageDocs;
        private DevExpress.XtraBars.Ribbon.RibbonPageGroup ribbonPageGroup1;
        private DevExpress.XtraBars.Ribbon.RibbonStatusBar ribbonStatusBar;
        private DevExpress.XtraEditors.Repository.RepositoryItemCheckedComboBoxEdit repositoryItemCheckedComboBoxEdit1;
        private DevExpress.XtraBars.BarEditItem CoTipoDoc;
        private DevExpress.XtraEditors.Repository.RepositoryItemComboBox repositoryItemComboBox1;
        private DevExpress.XtraBars.BarButtonItem BarButtonItemRefresh;
        private DevExpress.XtraBars.BarButtonItem BarButtonItemNewDoc;
        private DevExpress.XtraBars.BarButtonItem BarButtonItemEditDoc;
        private DevExpress.XtraBars.BarButtonItem BarButtonItemDeleteDoc;
        private DevExpress.XtraBars.BarButtonItem BarButtonItemPrintDoc;
        private DevExpress.XtraBars.BarButtonItem BarButtonItemPreview;
        private DevExpress.XtraBars.BarSubItem BarSubItemExportDoc;
        private DevExpress.XtraBars.BarButtonItem BarButtonItemExportToPdf;
        private DevExpress.XtraBars.BarButtonItem BarButtonItemExportToXlsx;
        private DevExpress.XtraBars.BarButtonItem BarButtonItemExportToDocx;
        private DevExpress.XtraBars.Ribbon.RibbonPageGroup RibbonPageGroupEdit;
        private DevExpress.XtraBars.Ribbon.RibbonPageGroup RibbonPageGroupReporting;
        private DevExpress.XtraBars.BarButtonItem BarButtonItemClose;
        private DevExpress.XtraBars.Ribbon.RibbonPageGroup ribbonPageGroup2;
        private DevExpress.XtraEditors.PanelControl panelControl1;
        private DevExpress.XtraGrid.GridControl GridDocs;
        private DevExpress.XtraGrid.Views.Grid.GridView gridView1;
        private DevExpress.XtraBars.BarButtonItem BarButtonItemDuplicate;
        private DevExpress.XtraBars.BarEditItem CoTipoCV;
        private DevExpress.XtraEditors.Repository.RepositoryItemComboBox repositoryItemComboBox2;
    }
}

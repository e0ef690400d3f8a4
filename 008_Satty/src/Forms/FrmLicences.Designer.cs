namespace Satty.Forms {
    partial class FrmLicences {

        private System.ComponentModel.IContainer components = null;

        protected override void Dispose(bool disposing) {
            if (disposing && (components != null)) {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        #region Windows Form Designer generated code

        private void InitializeComponent() {
            this.RibbonLicences = new DevExpress.XtraBars.Ribbon.RibbonControl();
            this.BBI_Refresh = new DevExpress.XtraBars.BarButtonItem();
            this.BBI_LicencesCopy = new DevExpress.XtraBars.BarButtonItem();
            this.BBI_LicencesCreate = new DevExpress.XtraBars.BarButtonItem();
            this.BBI_LicencesEdit = new DevExpress.XtraBars.BarButtonItem();
            this.BBI_LicencesCancel = new DevExpress.XtraBars.BarButtonItem();
            this.BBI_LicenceDelete = new DevExpress.XtraBars.BarButtonItem();
            this.BarToggleSwitchItemVertical = new DevExpress.XtraBars.BarToggleSwitchItem();
            this.BBI_CopyDetailsGrid = new DevExpress.XtraBars.BarButtonItem();
            this.RibbonPageLicences = new DevExpress.XtraBars.Ribbon.RibbonPage();
            this.ribbonPageGroup1 = new DevExpress.XtraBars.Ribbon.RibbonPageGroup();
            this.ribbonPageGroup2 = new DevExpress.XtraBars.Ribbon.RibbonPageGroup();
            this.ribbonStatusBar = new DevExpress.XtraBars.Ribbon.RibbonStatusBar();
            this.GridControlMyLicences = new DevExpress.XtraGrid.GridControl();
            this.GridViewMyLicences = new DevExpress.XtraGrid.Views.Grid.GridView();
            this.SplitC = new DevExpress.XtraEditors.SplitContainerControl();
            this.XtraTabLicences = new DevExpress.XtraTab.XtraTabControl();
            this.XtraTabPageMyLicences = new DevExpress.XtraTab.XtraTabPage();
            this.PanelControlTopMyLicences = new DevExpress.XtraEditors.PanelControl();
            this.XtraTabPageEndUsersLicences = new DevExpress.XtraTab.XtraTabPage();
            this.GridControlEndUsersLicences = new DevExpress.XtraGrid.GridControl();
            this.GridViewEndUserLicences = new DevExpress.XtraGrid.Views.Grid.GridView();
            this.panelControl1 = new DevExpress.XtraEditors.PanelControl();
            this.XtraTabDetails = new DevExpress.XtraTab.XtraTabControl();
            this.XtraTabPageDetails = new DevExpress.XtraTab.XtraTabPage();
            this.GridControlLicenceDetails = new DevExpress.XtraGrid.GridControl();
            this.GridViewLicenceDetails = new DevExpress.XtraGrid.Views.Grid.GridView();
            this.panelControl2 = new DevExpress.XtraEditors.PanelControl();
            this.XtraTabPageQuotes = new DevExpress.XtraTab.XtraTabPage();
            this.GridControlLicenceQuotes = new DevExpress.XtraGrid.GridControl();
            this.GridViewLicenceQuotes = new DevExpress.XtraGrid.Views.Grid.GridView();
            this.panelControl3 = new DevExpress.XtraEditors.PanelControl();
            this.BBI_CopiarULID = new DevExpress.XtraBars.BarButtonItem();
            ((System.ComponentModel.ISupportInitialize)(this.RibbonLicences)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.GridControlMyLicences)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.GridViewMyLicences)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.SplitC)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.SplitC.Panel1)).BeginInit();
            this.SplitC.Panel1.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.SplitC.Panel2)).BeginInit();
            this.SplitC.Panel2.SuspendLayout();
            this.SplitC.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.XtraTabLicences)).BeginInit();
            this.XtraTabLicences.SuspendLayout();
            this.XtraTabPageMyLicences.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.PanelControlTopMyLicences)).BeginInit();
            this.XtraTabPageEndUsersLicences.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.GridControlEndUsersLicences)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.GridViewEndUserLicences)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.panelControl1)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.XtraTabDetails)).BeginInit();
            this.XtraTabDetails.SuspendLayout();
            this.XtraTabPageDetails.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.GridControlLicenceDetails)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.GridViewLicenceDetails)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.panelControl2)).BeginInit();
            this.XtraTabPageQuotes.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.GridControlLicenceQuotes)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.GridViewLicenceQuotes)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.panelControl3)).BeginInit();
            this.SuspendLayout();
            // 
            // RibbonLicences
            // 
            this.RibbonLicences.ExpandCollapseItem.Id = 0;
            this.RibbonLicences.Items.AddRange(new DevExpress.XtraBars.BarItem[] {
            this.RibbonLicences.ExpandCollapseItem,
            this.BBI_Refresh,
            this.BBI_LicencesCopy,
            this.BBI_LicencesCreate,
            this.BBI_LicencesEdit,
            this.BBI_LicencesCancel,
            this.BBI_LicenceDelete,
            this.BarToggleSwitchItemVertical,
            this.BBI_CopyDetailsGrid,
            this.BBI_CopiarULID});
            this.RibbonLicences.Location = new System.Drawing.Point(0, 0);
            this.RibbonLicences.MaxItemId = 10;
            this.RibbonLicences.Name = "RibbonLicences";
            this.RibbonLicences.Pages.AddRange(new DevExpress.XtraBars.Ribbon.RibbonPage[] {
            this.RibbonPageLicences});
            this.RibbonLicences.Size = new System.Drawing.Size(873, 158);
            this.RibbonLicences.StatusBar = this.ribbonStatusBar;
            // 
            // BBI_Refresh
            // 
            this.BBI_Refresh.AccessibleDescription = "Image:Refresh";
            this.BBI_Refresh.Caption = "Actualizar lista";
            this.BBI_Refresh.Id = 1;
            this.BBI_Refresh.Name = "BBI_Refresh";
            this.BBI_Refresh.ItemClick += new DevExpress.XtraBars.ItemClickEventHandler(this.BBI_Refresh_ItemClick);
            // 
            // BBI_LicencesCopy
            // 
            this.BBI_LicencesCopy.AccessibleDescription = "Image:Copy";
            this.BBI_LicencesCopy.Caption = "Copiar grid de licencias";
            this.BBI_LicencesCopy.Id = 2;
            this.BBI_LicencesCopy.Name = "BBI_LicencesCopy";
            this.BBI_LicencesCopy.ItemClick += new DevExpress.XtraBars.ItemClickEventHandler(this.BBI_LicencesCopy_ItemClick);
            // 
            // BBI_LicencesCreate
            // 
            this.BBI_LicencesCreate.AccessibleDescription = "Image:Add";
            this.BBI_LicencesCreate.Caption = "Nueva licencia";
            this.BBI_LicencesCreate.Id = 3;
            this.BBI_LicencesCreate.Name = "BBI_LicencesCreate";
            this.BBI_LicencesCreate.ItemClick += new DevExpress.XtraBars.ItemClickEventHandler(this.BBI_LicencesCreate_ItemClick);
            // 
            // BBI_LicencesEdit
            // 
            this.BBI_LicencesEdit.AccessibleDescription = "Image:Edit";
            this.BBI_LicencesEdit.Caption = "Editar licencia";
            this.BBI_LicencesEdit.Id = 4;
            this.BBI_LicencesEdit.Name = "BBI_LicencesEdit";
            this.BBI_LicencesEdit.ItemClick += new DevExpress.XtraBars.ItemClickEventHandler(this.BBI_LicencesEdit_ItemClick);
            // 
            // BBI_LicencesCancel
            // 
            this.BBI_LicencesCancel.AccessibleDescription = "Image:Cancel";
            this.BBI_LicencesCancel.Caption = "Anular licencia";
            this.BBI_LicencesCancel.Id = 5;
            this.BBI_LicencesCancel.Name = "BBI_LicencesCancel";
            // 
            // BBI_LicenceDelete
            // 
            this.BBI_LicenceDelete.AccessibleDescription = "Image:Delete";
            this.BBI_LicenceDelete.Caption = "Eliminar licencia";
            this.BBI_LicenceDelete.Id = 6;
            this.BBI_LicenceDelete.Name = "BBI_LicenceDelete";
            // 
            // BarToggleSwitchItemVertical
            // 
            this.BarToggleSwitchItemVertical.AccessibleDescription = "Image:Panes";
            this.BarToggleSwitchItemVertical.Caption = "Horizontal";
            this.BarToggleSwitchItemVertical.Id = 7;
            this.BarToggleSwitchItemVertical.Name = "BarToggleSwitchItemVertical";
            this.BarToggleSwitchItemVertical.CheckedChanged += new DevExpress.XtraBars.ItemClickEventHandler(this.BarToggleSwitchItemVertical_CheckedChanged);
            // 
            // BBI_CopyDetailsGrid
            // 
            this.BBI_CopyDetailsGrid.AccessibleDescription = "Image:Copy";
            this.BBI_CopyDetailsGrid.Caption = "Copiar grid de detalle";
            this.BBI_CopyDetailsGrid.Id = 8;
            this.BBI_CopyDetailsGrid.Name = "BBI_CopyDetailsGrid";
            this.BBI_CopyDetailsGrid.ItemClick += new DevExpress.XtraBars.ItemClickEventHandler(this.BBI_CopyDetailsGrid_ItemClick);
            // 
            // RibbonPageLicences
            // 
            this.RibbonPageLicences.Groups.AddRange(new DevExpress.XtraBars.Ribbon.RibbonPageGroup[] {
            this.ribbonPageGroup1,
            this.ribbonPageGroup2});
            this.RibbonPageLicences.Name = "RibbonPageLicences";
            this.RibbonPageLicences.Text = "Licencias";
            // 
            // ribbonPageGroup1
            // 
            this.ribbonPageGroup1.ItemLinks.Add(this.BBI_Refresh);
            this.ribbonPageGroup1.ItemLinks.Add(this.BBI_LicencesCopy);
            this.ribbonPageGroup1.ItemLinks.Add(this.BBI_CopyDetailsGrid);
            this.ribbonPageGroup1.ItemLinks.Add(this.BarToggleSwitchItemVertical);
            this.ribbonPageGroup1.Name = "ribbonPageGroup1";
            this.ribbonPageGroup1.Text = "Lista de licencias";
            // 
            // ribbonPageGroup2
            // 
            this.ribbonPageGroup2.ItemLinks.Add(this.BBI_LicencesCreate);
            this.ribbonPageGroup2.ItemLinks.Add(this.BBI_LicencesEdit);
            this.ribbonPageGroup2.ItemLinks.Add(this.BBI_CopiarULID);
            this.ribbonPageGroup2.ItemLinks.Add(this.BBI_LicencesCancel, true);
            this.ribbonPageGroup2.ItemLinks.Add(this.BBI_LicenceDelete);
            this.ribbonPageGroup2.Name = "ribbonPageGroup2";
            this.ribbonPageGroup2.Text = "CRUD licencias";
            // 
            // ribbonStatusBar
            // 
            this.ribbonStatusBar.Location = new System.Drawing.Point(0, 521);
            this.ribbonStatusBar.Name = "ribbonStatusBar";
            this.ribbonStatusBar.Ribbon = this.RibbonLicences;
            this.ribbonStatusBar.Size = new System.Drawing.Size(873, 24);
            // 
            // GridControlMyLicences
            // 
            this.GridControlMyLicences.Dock = System.Windows.Forms.DockStyle.Fill;
            this.GridControlMyLicences.Location = new System.Drawing.Point(0, 15);
            this.GridControlMyLicences.MainView = this.GridViewMyLicences;
            this.GridControlMyLicences.MenuManager = this.RibbonLicences;
            this.GridControlMyLicences.Name = "GridControlMyLicences";
            this.GridControlMyLicences.Size = new System.Drawing.Size(540, 323);
            this.GridControlMyLicences.TabIndex = 2;
            this.GridControlMyLicences.ViewCollection.AddRange(new DevExpress.XtraGrid.Views.Base.BaseView[] {
            this.GridViewMyLicences});
            this.GridControlMyLicences.Click += new System.EventHandler(this.GridControlMyLicences_Click);
            // 
            // GridViewMyLicences
            // 
            this.GridViewMyLicences.GridControl = this.GridControlMyLicences;
            this.GridViewMyLicences.Name = "GridViewMyLicences";
            this.GridViewMyLicences.OptionsView.ColumnAutoWidth = false;
            this.GridViewMyLicences.OptionsView.ShowFooter = true;
            this.GridViewMyLicences.SelectionChanged += new DevExpress.Data.SelectionChangedEventHandler(this.GridViewMyLicences_SelectionChanged);
            // 
            // SplitC
            // 
            this.SplitC.CollapsePanel = DevExpress.XtraEditors.SplitCollapsePanel.Panel2;
            this.SplitC.Dock = System.Windows.Forms.DockStyle.Fill;
            this.SplitC.Location = new System.Drawing.Point(0, 158);
            this.SplitC.Name = "SplitC";
            // 
            // SplitC.Panel1
            // 
            this.SplitC.Panel1.Controls.Add(this.XtraTabLicences);
            this.SplitC.Panel1.Text = "Panel1";
            // 
            // SplitC.Panel2
            // 
            this.SplitC.Panel2.Controls.Add(this.XtraTabDetails);
            this.SplitC.Panel2.Text = "Panel2";
            this.SplitC.Size = new System.Drawing.Size(873, 363);
            this.SplitC.SplitterPosition = 542;
            this.SplitC.TabIndex = 5;
            // 
            // XtraTabLicences
            // 
            this.XtraTabLicences.Dock = System.Windows.Forms.DockStyle.Fill;
            this.XtraTabLicences.Location = new System.Drawing.Point(0, 0);
            this.XtraTabLicences.Name = "XtraTabLicences";
            this.XtraTabLicences.SelectedTabPage = this.XtraTabPageMyLicences;
            this.XtraTabLicences.Size = new System.Drawing.Size(542, 363);
            this.XtraTabLicences.TabIndex = 0;
            this.XtraTabLicences.TabPages.AddRange(new DevExpress.XtraTab.XtraTabPage[] {
            this.XtraTabPageMyLicences,
            this.XtraTabPageEndUsersLicences});
            // 
            // XtraTabPageMyLicences
            // 
            this.XtraTabPageMyLicences.Controls.Add(this.GridControlMyLicences);
            this.XtraTabPageMyLicences.Controls.Add(this.PanelControlTopMyLicences);
            this.XtraTabPageMyLicences.Name = "XtraTabPageMyLicences";
            this.XtraTabPageMyLicences.Size = new System.Drawing.Size(540, 338);
            this.XtraTabPageMyLicences.Text = "Mis licencias";
            // 
            // PanelControlTopMyLicences
            // 
            this.PanelControlTopMyLicences.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder;
            this.PanelControlTopMyLicences.Dock = System.Windows.Forms.DockStyle.Top;
            this.PanelControlTopMyLicences.Location = new System.Drawing.Point(0, 0);
            this.PanelControlTopMyLicences.Name = "PanelControlTopMyLicences";
            this.PanelControlTopMyLicences.Size = new System.Drawing.Size(540, 15);
            this.PanelControlTopMyLicences.TabIndex = 0;
            // 
            // XtraTabPageEndUsersLicences
            // 
            this.XtraTabPageEndUsersLicences.Controls.Add(this.GridControlEndUsersLicences);
            this.XtraTabPageEndUsersLicences.Controls.Add(this.panelControl1);
            this.XtraTabPageEndUsersLicences.Name = "XtraTabPageEndUsersLicences";
            this.XtraTabPageEndUsersLicences.Size = new System.Drawing.Size(540, 338);
            this.XtraTabPageEndUsersLicences.Text = "Licencias de mis usuarios finales";
            // 
            // GridControlEndUsersLicences
            // 
            this.GridControlEndUsersLicences.Dock = System.Windows.Forms.DockStyle.Fill;
            this.GridControlEndUsersLicences.Location = new System.Drawing.Point(0, 15);
            this.GridControlEndUsersLicences.MainView = this.GridViewEndUserLicences;
            this.GridControlEndUsersLicences.MenuManager = this.RibbonLicences;
            this.GridControlEndUsersLicences.Name = "GridControlEndUsersLicences";
            this.GridControlEndUsersLicences.Size = new System.Drawing.Size(540, 323);
            this.GridControlEndUsersLicences.TabIndex = 3;
            this.GridControlEndUsersLicences.ViewCollection.AddRange(new DevExpress.XtraGrid.Views.Base.BaseView[] {
            this.GridViewEndUserLicences});
            // 
            // GridViewEndUserLicences
            // 
            this.GridViewEndUserLicences.GridControl = this.GridControlEndUsersLicences;
            this.GridViewEndUserLicences.Name = "GridViewEndUserLicences";
            this.GridViewEndUserLicences.OptionsView.ColumnAutoWidth = false;
            this.GridViewEndUserLicences.OptionsView.ShowFooter = true;
            this.GridViewEndUserLicences.SelectionChanged += new DevExpress.Data.SelectionChangedEventHandler(this.GridViewEndUserLicences_SelectionChanged);
            // 
            // panelControl1
            // 
            this.panelControl1.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder;
            this.panelControl1.Dock = System.Windows.Forms.DockStyle.Top;
            this.panelControl1.Location = new System.Drawing.Point(0, 0);
            this.panelControl1.Name = "panelControl1";
            this.panelControl1.Size = new System.Drawing.Size(540, 15);
            this.panelControl1.TabIndex = 1;
            // 
            // XtraTabDetails
            // 
            this.XtraTabDetails.Dock = System.Windows.Forms.DockStyle.Fill;
            this.XtraTabDetails.Location = new System.Drawing.Point(0, 0);
            this.XtraTabDetails.Name = "XtraTabDetails";
            this.XtraTabDetails.SelectedTabPage = this.XtraTabPageDetails;
            this.XtraTabDetails.Size = new System.Drawing.Size(321, 363);
            this.XtraTabDetails.TabIndex = 1;
            this.XtraTabDetails.TabPages.AddRange(new DevExpress.XtraTab.XtraTabPage[] {
            this.XtraTabPageDetails,
            this.XtraTabPageQuotes});
            // 
            // XtraTabPageDetails
            // 
            this.XtraTabPageDetails.Controls.Add(this.GridControlLicenceDetails);
            this.XtraTabPageDetails.Controls.Add(this.panelControl2);
            this.XtraTabPageDetails.Name = "XtraTabPageDetails";
            this.XtraTabPageDetails.Size = new System.Drawing.Size(319, 338);
            this.XtraTabPageDetails.Text = "Detalle";
            // 
            // GridControlLicenceDetails
            // 
            this.GridControlLicenceDetails.Dock = System.Windows.Forms.DockStyle.Fill;
            this.GridControlLicenceDetails.Location = new System.Drawing.Point(0, 15);
            this.GridControlLicenceDetails.MainView = this.GridViewLicenceDetails;
            this.GridControlLicenceDetails.MenuManager = this.RibbonLicences;
            this.GridControlLicenceDetails.Name = "GridControlLicenceDetails";
            this.GridControlLicenceDetails.Size = new System.Drawing.Size(319, 323);
            this.GridControlLicenceDetails.TabIndex = 3;
            this.GridControlLicenceDetails.ViewCollection.AddRange(new DevExpress.XtraGrid.Views.Base.BaseView[] {
            this.GridViewLicenceDetails});
            // 
            // GridViewLicenceDetails
            // 
            this.GridViewLicenceDetails.GridControl = this.GridControlLicenceDetails;
            this.GridViewLicenceDetails.Name = "GridViewLicenceDetails";
            this.GridViewLicenceDetails.OptionsView.ColumnAutoWidth = false;
            this.GridViewLicenceDetails.OptionsView.ShowFooter = true;
            // 
            // panelControl2
            // 
            this.panelControl2.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder;
            this.panelControl2.Dock = System.Windows.Forms.DockStyle.Top;
            this.panelControl2.Location = new System.Drawing.Point(0, 0);
            this.panelControl2.Name = "panelControl2";
            this.panelControl2.Size = new System.Drawing.Size(319, 15);
            this.panelControl2.TabIndex = 1;
            // 
            // XtraTabPageQuotes
            // 
            this.XtraTabPageQuotes.Controls.Add(this.GridControlLicenceQuotes);
            this.XtraTabPageQuotes.Controls.Add(this.panelControl3);
            this.XtraTabPageQuotes.Name = "XtraTabPageQuotes";
            this.XtraTabPageQuotes.Size = new System.Drawing.Size(319, 338);
            this.XtraTabPageQuotes.Text = "Cuotas";
            // 
            // GridControlLicenceQuotes
            // 
            this.GridControlLicenceQuotes.Dock = System.Windows.Forms.DockStyle.Fill;
            this.GridControlLicenceQuotes.Location = new System.Drawing.Point(0, 15);
            this.GridControlLicenceQuotes.MainView = this.GridViewLicenceQuotes;
            this.GridControlLicenceQuotes.MenuManager = this.RibbonLicences;
            this.GridControlLicenceQuotes.Name = "GridControlLicenceQuotes";
            this.GridControlLicenceQuotes.Size = new System.Drawing.Size(319, 323);
            this.GridControlLicenceQuotes.TabIndex = 3;
            this.GridControlLicenceQuotes.ViewCollection.AddRange(new DevExpress.XtraGrid.Views.Base.BaseView[] {
            this.GridViewLicenceQuotes});
            // 
            // GridViewLicenceQuotes
            // 
            this.GridViewLicenceQuotes.GridControl = this.GridControlLicenceQuotes;
            this.GridViewLicenceQuotes.Name = "GridViewLicenceQuotes";
            this.GridViewLicenceQuotes.OptionsView.ColumnAutoWidth = false;
            this.GridViewLicenceQuotes.OptionsView.ShowFooter = true;
            // 
            // panelControl3
            // 
            this.panelControl3.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder;
            this.panelControl3.Dock = System.Windows.Forms.DockStyle.Top;
            this.panelControl3.Location = new System.Drawing.Point(0, 0);
            this.panelControl3.Name = "panelControl3";
            this.panelControl3.Size = new System.Drawing.Size(319, 15);
            this.panelControl3.TabIndex = 1;
            // 
            // BBI_CopiarULID
            // 
            this.BBI_CopiarULID.AccessibleDescription = "Image:Copy";
            this.BBI_CopiarULID.Caption = "Copiar ULID licencia";
            this.BBI_CopiarULID.Id = 9;
            this.BBI_CopiarULID.Name = "BBI_CopiarULID";
            this.BBI_CopiarULID.ItemClick += new DevExpress.XtraBars.ItemClickEventHandler(this.BBI_CopiarULID_ItemClick);
            // 
            // FrmLicences
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(873, 545);
            this.Controls.Add(this.SplitC);
            this.Controls.Add(this.ribbonStatusBar);
            this.Controls.Add(this.RibbonLicences);
            this.Name = "FrmLicences";
            this.Ribbon = this.RibbonLicences;
            this.StatusBar = this.ribbonStatusBar;
            this.Text = "Licencias";
            this.FormClosing += new System.Windows.Forms.FormClosingEventHandler(this.FrmLicences_FormClosing);
            this.Load += new System.EventHandler(this.FrmLicences_Load);
            this.Shown += new System.EventHandler(this.FrmLicences_Shown);
            ((System.ComponentModel.ISupportInitialize)(this.RibbonLicences)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.GridControlMyLicences)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.GridViewMyLicences)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.SplitC.Panel1)).EndInit();
            this.SplitC.Panel1.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.SplitC.Panel2)).EndInit();
            this.SplitC.Panel2.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.SplitC)).EndInit();
            this.SplitC.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.XtraTabLicences)).EndInit();
            this.XtraTabLicences.ResumeLayout(false);
            this.XtraTabPageMyLicences.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.PanelControlTopMyLicences)).EndInit();
            this.XtraTabPageEndUsersLicences.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.GridControlEndUsersLicences)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.GridViewEndUserLicences)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.panelControl1)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.XtraTabDetails)).EndInit();
            this.XtraTabDetails.ResumeLayout(false);
            this.XtraTabPageDetails.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.GridControlLicenceDetails)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.GridViewLicenceDetails)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.panelControl2)).EndInit();
            this.XtraTabPageQuotes.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.GridControlLicenceQuotes)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.GridViewLicenceQuotes)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.panelControl3)).EndInit();
            this.ResumeLayout(false);
            this.PerformLayout();

        }

        #endregion

        private DevExpress.XtraBars.Ribbon.RibbonControl RibbonLicences;
        private DevExpress.XtraBars.Ribbon.RibbonPage RibbonPageLicences;
        private DevExpress.XtraBars.Ribbon.RibbonPageGroup ribbonPageGroup1;
        private DevExpress.XtraBars.Ribbon.RibbonStatusBar ribbonStatusBar;
        private DevExpress.XtraBars.BarButtonItem BBI_Refresh;
        private DevExpress.XtraGrid.GridControl GridControlMyLicences;
        private DevExpress.XtraGrid.Views.Grid.GridView GridViewMyLicences;
        private DevExpress.XtraBars.BarButtonItem BBI_LicencesCopy;
        private DevExpress.XtraBars.Ribbon.RibbonPageGroup ribbonPageGroup2;
        private DevExpress.XtraBars.BarButtonItem BBI_LicencesCreate;
        private DevExpress.XtraBars.BarButtonItem BBI_LicencesEdit;
        private DevExpress.XtraBars.BarButtonItem BBI_LicencesCancel;
        private DevExpress.XtraBars.BarButtonItem BBI_LicenceDelete;
        private DevExpress.XtraEditors.SplitContainerControl SplitC;
        private DevExpress.XtraTab.XtraTabControl XtraTabLicences;
        private DevExpress.XtraTab.XtraTabPage XtraTabPageMyLicences;
        private DevExpress.XtraEditors.PanelControl PanelControlTopMyLicences;
        private DevExpress.XtraTab.XtraTabPage XtraTabPageEndUsersLicences;
        private DevExpress.XtraGrid.GridControl GridControlEndUsersLicences;
        private DevExpress.XtraGrid.Views.Grid.GridView GridViewEndUserLicences;
        private DevExpress.XtraEditors.PanelControl panelControl1;
        private DevExpress.XtraTab.XtraTabControl XtraTabDetails;
        private DevExpress.XtraTab.XtraTabPage XtraTabPageDetails;
        private DevExpress.XtraGrid.GridControl GridControlLicenceDetails;
        private DevExpress.XtraGrid.Views.Grid.GridView GridViewLicenceDetails;
        private DevExpress.XtraEditors.PanelControl panelControl2;
        private DevExpress.XtraTab.XtraTabPage XtraTabPageQuotes;
        private DevExpress.XtraGrid.GridControl GridControlLicenceQuotes;
        private DevExpress.XtraGrid.Views.Grid.GridView GridViewLicenceQuotes;
        private DevExpress.XtraEditors.PanelControl panelControl3;
        private DevExpress.XtraBars.BarToggleSwitchItem BarToggleSwitchItemVertical;
        private DevExpress.XtraBars.BarButtonItem BBI_CopyDetailsGrid;
        private DevExpress.XtraBars.BarButtonItem BBI_CopiarULID;
    }
}

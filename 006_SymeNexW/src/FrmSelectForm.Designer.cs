namespace SymeNexW
{
    partial class FrmSelectForm
    {
        /// <summary>
        /// Required designer variable.
        /// </summary>
        private System.ComponentModel.IContainer components = null;

        /// <summary>
        /// Clean up any resources being used.
        /// </summary>
        /// <param name="disposing">true if managed resources should be disposed; otherwise, false.</param>
        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        #region Windows Form Designer generated code

        /// <summary>
        /// Required method for Designer support - do not modify
        /// the contents of this method with the code editor.
        /// </summary>
        private void InitializeComponent()
        {
            this.PanelControlTop = new DevExpress.XtraEditors.PanelControl();
            this.SimpleButtonRefresh = new DevExpress.XtraEditors.SimpleButton();
            this.SplitC = new DevExpress.XtraEditors.SplitContainerControl();
            this.TreeListGroups = new DevExpress.XtraTreeList.TreeList();
            this.GridControlForms = new DevExpress.XtraGrid.GridControl();
            this.GridView1 = new DevExpress.XtraGrid.Views.Grid.GridView();
            this.SimpleButtonAccept = new DevExpress.XtraEditors.SimpleButton();
            this.SimpleButtonCancel = new DevExpress.XtraEditors.SimpleButton();
            ((System.ComponentModel.ISupportInitialize)(this.PanelControlTop)).BeginInit();
            this.PanelControlTop.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.SplitC)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.SplitC.Panel1)).BeginInit();
            this.SplitC.Panel1.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.SplitC.Panel2)).BeginInit();
            this.SplitC.Panel2.SuspendLayout();
            this.SplitC.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.TreeListGroups)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.GridControlForms)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.GridView1)).BeginInit();
            this.SuspendLayout();
            // 
            // PanelControlTop
            // 
            this.PanelControlTop.Controls.Add(this.SimpleButtonCancel);
            this.PanelControlTop.Controls.Add(this.SimpleButtonAccept);
            this.PanelControlTop.Controls.Add(this.SimpleButtonRefresh);
            this.PanelControlTop.Dock = System.Windows.Forms.DockStyle.Top;
            this.PanelControlTop.Location = new System.Drawing.Point(0, 0);
            this.PanelControlTop.Name = "PanelControlTop";
            this.PanelControlTop.Size = new System.Drawing.Size(791, 59);
            this.PanelControlTop.TabIndex = 0;
            // 
            // SimpleButtonRefresh
            // 
            this.SimpleButtonRefresh.Location = new System.Drawing.Point(5, 5);
            this.SimpleButtonRefresh.Name = "SimpleButtonRefresh";
            this.SimpleButtonRefresh.PaintStyle = DevExpress.XtraEditors.Controls.PaintStyles.Light;
            this.SimpleButtonRefresh.Size = new System.Drawing.Size(51, 48);
            this.SimpleButtonRefresh.TabIndex = 0;
            this.SimpleButtonRefresh.Text = "Refresh";
            this.SimpleButtonRefresh.Click += new System.EventHandler(this.SimpleButtonRefresh_Click);
            // 
            // SplitC
            // 
            this.SplitC.CollapsePanel = DevExpress.XtraEditors.SplitCollapsePanel.Panel1;
            this.SplitC.Dock = System.Windows.Forms.DockStyle.Fill;
            this.SplitC.Location = new System.Drawing.Point(0, 59);
            this.SplitC.Name = "SplitC";
            // 
            // SplitC.Panel1
            // 
            this.SplitC.Panel1.Controls.Add(this.TreeListGroups);
            this.SplitC.Panel1.Text = "Panel1";
            // 
            // SplitC.Panel2
            // 
            this.SplitC.Panel2.Controls.Add(this.GridControlForms);
            this.SplitC.Panel2.Text = "Panel2";
            this.SplitC.Size = new System.Drawing.Size(791, 403);
            this.SplitC.SplitterPosition = 335;
            this.SplitC.TabIndex = 1;
            this.SplitC.SplitGroupPanelCollapsed += new DevExpress.XtraEditors.SplitGroupPanelCollapsedEventHandler(this.SplitC_SplitGroupPanelCollapsed);
            // 
            // TreeListGroups
            // 
            this.TreeListGroups.Dock = System.Windows.Forms.DockStyle.Fill;
            this.TreeListGroups.Location = new System.Drawing.Point(0, 0);
            this.TreeListGroups.Name = "TreeListGroups";
            this.TreeListGroups.OptionsBehavior.Editable = false;
            this.TreeListGroups.OptionsBehavior.ReadOnly = true;
            this.TreeListGroups.OptionsFind.AlwaysVisible = true;
            this.TreeListGroups.OptionsFind.FindNullPrompt = "Buscar grupo....";
            this.TreeListGroups.OptionsFind.ShowFindButton = false;
            this.TreeListGroups.Size = new System.Drawing.Size(335, 403);
            this.TreeListGroups.TabIndex = 0;
            this.TreeListGroups.FocusedNodeChanged += new DevExpress.XtraTreeList.FocusedNodeChangedEventHandler(this.TreeListGroups_FocusedNodeChanged);
            // 
            // GridControlForms
            // 
            this.GridControlForms.Dock = System.Windows.Forms.DockStyle.Fill;
            this.GridControlForms.Location = new System.Drawing.Point(0, 0);
            this.GridControlForms.MainView = this.GridView1;
            this.GridControlForms.Name = "GridControlForms";
            this.GridControlForms.Size = new System.Drawing.Size(446, 403);
            this.GridControlForms.TabIndex = 0;
            this.GridControlForms.ViewCollection.AddRange(new DevExpress.XtraGrid.Views.Base.BaseView[] {
            this.GridView1});
            // 
            // GridView1
            // 
            this.GridView1.GridControl = this.GridControlForms;
            this.GridView1.Name = "GridView1";
            this.GridView1.OptionsBehavior.Editable = false;
            this.GridView1.OptionsBehavior.ReadOnly = true;
            this.GridView1.OptionsFind.AlwaysVisible = true;
            this.GridView1.OptionsFind.FindNullPrompt = "Buscar formulario...";
            this.GridView1.OptionsFind.ShowFindButton = false;
            this.GridView1.OptionsView.ShowGroupPanel = false;
            // 
            // SimpleButtonAccept
            // 
            this.SimpleButtonAccept.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
            this.SimpleButtonAccept.Location = new System.Drawing.Point(663, 5);
            this.SimpleButtonAccept.Name = "SimpleButtonAccept";
            this.SimpleButtonAccept.PaintStyle = DevExpress.XtraEditors.Controls.PaintStyles.Light;
            this.SimpleButtonAccept.Size = new System.Drawing.Size(123, 48);
            this.SimpleButtonAccept.TabIndex = 1;
            this.SimpleButtonAccept.Text = "(F3) Aceptar";
            this.SimpleButtonAccept.Click += new System.EventHandler(this.SimpleButtonAccept_Click);
            // 
            // SimpleButtonCancel
            // 
            this.SimpleButtonCancel.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
            this.SimpleButtonCancel.Location = new System.Drawing.Point(524, 5);
            this.SimpleButtonCancel.Name = "SimpleButtonCancel";
            this.SimpleButtonCancel.PaintStyle = DevExpress.XtraEditors.Controls.PaintStyles.Light;
            this.SimpleButtonCancel.Size = new System.Drawing.Size(123, 48);
            this.SimpleButtonCancel.TabIndex = 2;
            this.SimpleButtonCancel.Text = "Cancelar";
            this.SimpleButtonCancel.Click += new System.EventHandler(this.SimpleButtonCancel_Click);
            // 
            // FrmSelectForm
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(791, 462);
            this.Controls.Add(this.SplitC);
            this.Controls.Add(this.PanelControlTop);
            this.Name = "FrmSelectForm";
            this.Text = "Seleccione formulario";
            this.Load += new System.EventHandler(this.FrmSelectForm_Load);
            ((System.ComponentModel.ISupportInitialize)(this.PanelControlTop)).EndInit();
            this.PanelControlTop.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.SplitC.Panel1)).EndInit();
            this.SplitC.Panel1.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.SplitC.Panel2)).EndInit();
            this.SplitC.Panel2.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.SplitC)).EndInit();
            this.SplitC.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.TreeListGroups)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.GridControlForms)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.GridView1)).EndInit();
            this.ResumeLayout(false);

        }

        #endregion

        private DevExpress.XtraEditors.PanelControl PanelControlTop;
        private DevExpress.XtraEditors.SplitContainerControl SplitC;
        private DevExpress.XtraEditors.SimpleButton SimpleButtonRefresh;
        private DevExpress.XtraTreeList.TreeList TreeListGroups;
        private DevExpress.XtraGrid.GridControl GridControlForms;
        private DevExpress.XtraGrid.Views.Grid.GridView GridView1;
        private DevExpress.XtraEditors.SimpleButton SimpleButtonCancel;
        private DevExpress.XtraEditors.SimpleButton SimpleButtonAccept;
    }
}

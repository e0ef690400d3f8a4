namespace SymeNexW
{
    partial class FrmForm
    {
        /// <summary>
        /// Variable del diseñador necesaria.
        /// </summary>
        private System.ComponentModel.IContainer components = null;

        /// <summary>
        /// Limpiar los recursos que se estén usando.
        /// </summary>
        /// <param name="disposing">true si los recursos administrados se deben desechar; false en caso contrario.</param>
        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        #region Código generado por el Diseñador de Windows Forms

        /// <summary>
        /// Método necesario para admitir el Diseñador. No se puede modificar
        /// el contenido de este método con el editor de código.
        /// </summary>
        private void InitializeComponent()
        {
            DevExpress.Utils.SuperToolTip superToolTip = new DevExpress.Utils.SuperToolTip();
            DevExpress.Utils.ToolTipItem toolTipItem = new DevExpress.Utils.ToolTipItem();
            this.PanelControlTop = new DevExpress.XtraEditors.PanelControl();
            this.LabelControlFormCode = new DevExpress.XtraEditors.LabelControl();
            this.LabelControlFormId = new DevExpress.XtraEditors.LabelControl();
            this.LabelControlFormCaption = new DevExpress.XtraEditors.LabelControl();
            this.PanelControlButtons = new DevExpress.XtraEditors.PanelControl();
            this.SimpleButtonInfo = new DevExpress.XtraEditors.SimpleButton();
            this.labelControl1 = new DevExpress.XtraEditors.LabelControl();
            this.SimpleButtonPrevious = new DevExpress.XtraEditors.SimpleButton();
            this.LabelControlInfoPages = new DevExpress.XtraEditors.LabelControl();
            this.SimpleButtonNext = new DevExpress.XtraEditors.SimpleButton();
            this.LabelControlPageCode = new DevExpress.XtraEditors.LabelControl();
            this.LabelControlPageId = new DevExpress.XtraEditors.LabelControl();
            this.LabelControlPageCaption = new DevExpress.XtraEditors.LabelControl();
            this.LayoutC = new DevExpress.XtraLayout.LayoutControl();
            this.Root = new DevExpress.XtraLayout.LayoutControlGroup();
            ((System.ComponentModel.ISupportInitialize)(this.PanelControlTop)).BeginInit();
            this.PanelControlTop.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.PanelControlButtons)).BeginInit();
            this.PanelControlButtons.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.LayoutC)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.Root)).BeginInit();
            this.SuspendLayout();
            // 
            // PanelControlTop
            // 
            this.PanelControlTop.Controls.Add(this.LabelControlFormCode);
            this.PanelControlTop.Controls.Add(this.LabelControlFormId);
            this.PanelControlTop.Controls.Add(this.LabelControlFormCaption);
            this.PanelControlTop.Controls.Add(this.PanelControlButtons);
            this.PanelControlTop.Controls.Add(this.LabelControlPageCode);
            this.PanelControlTop.Controls.Add(this.LabelControlPageId);
            this.PanelControlTop.Controls.Add(this.LabelControlPageCaption);
            this.PanelControlTop.Dock = System.Windows.Forms.DockStyle.Top;
            this.PanelControlTop.Location = new System.Drawing.Point(0, 0);
            this.PanelControlTop.Name = "PanelControlTop";
            this.PanelControlTop.Size = new System.Drawing.Size(702, 60);
            this.PanelControlTop.TabIndex = 0;
            // 
            // LabelControlFormCode
            // 
            this.LabelControlFormCode.Location = new System.Drawing.Point(122, 12);
            this.LabelControlFormCode.Name = "LabelControlFormCode";
            this.LabelControlFormCode.Size = new System.Drawing.Size(49, 13);
            this.LabelControlFormCode.TabIndex = 7;
            this.LabelControlFormCode.Text = "FormCode";
            // 
            // LabelControlFormId
            // 
            this.LabelControlFormId.Appearance.Font = new System.Drawing.Font("Tahoma", 8.25F, System.Drawing.FontStyle.Bold);
            this.LabelControlFormId.Appearance.Options.UseFont = true;
            this.LabelControlFormId.Location = new System.Drawing.Point(69, 12);
            this.LabelControlFormId.Name = "LabelControlFormId";
            this.LabelControlFormId.Size = new System.Drawing.Size(41, 13);
            this.LabelControlFormId.TabIndex = 6;
            this.LabelControlFormId.Text = "FormId";
            // 
            // LabelControlFormCaption
            // 
            this.LabelControlFormCaption.Location = new System.Drawing.Point(12, 12);
            this.LabelControlFormCaption.Name = "LabelControlFormCaption";
            this.LabelControlFormCaption.Size = new System.Drawing.Size(50, 13);
            this.LabelControlFormCaption.TabIndex = 5;
            this.LabelControlFormCaption.Text = "Formulario";
            // 
            // PanelControlButtons
            // 
            this.PanelControlButtons.Controls.Add(this.SimpleButtonInfo);
            this.PanelControlButtons.Controls.Add(this.labelControl1);
            this.PanelControlButtons.Controls.Add(this.SimpleButtonPrevious);
            this.PanelControlButtons.Controls.Add(this.LabelControlInfoPages);
            this.PanelControlButtons.Controls.Add(this.SimpleButtonNext);
            this.PanelControlButtons.Dock = System.Windows.Forms.DockStyle.Right;
            this.PanelControlButtons.Location = new System.Drawing.Point(335, 2);
            this.PanelControlButtons.Name = "PanelControlButtons";
            this.PanelControlButtons.Padding = new System.Windows.Forms.Padding(5);
            this.PanelControlButtons.Size = new System.Drawing.Size(365, 56);
            this.PanelControlButtons.TabIndex = 3;
            // 
            // SimpleButtonInfo
            // 
            this.SimpleButtonInfo.Dock = System.Windows.Forms.DockStyle.Right;
            this.SimpleButtonInfo.Location = new System.Drawing.Point(8, 7);
            this.SimpleButtonInfo.Name = "SimpleButtonInfo";
            this.SimpleButtonInfo.Size = new System.Drawing.Size(42, 42);
            toolTipItem.Text = "Información";
            superToolTip.Items.Add(toolTipItem);
            this.SimpleButtonInfo.SuperTip = superToolTip;
            this.SimpleButtonInfo.TabIndex = 4;
            this.SimpleButtonInfo.Click += new System.EventHandler(this.SimpleButtonInfo_Click);
            // 
            // labelControl1
            // 
            this.labelControl1.Appearance.Font = new System.Drawing.Font("Tahoma", 20F);
            this.labelControl1.Appearance.Options.UseFont = true;
            this.labelControl1.Dock = System.Windows.Forms.DockStyle.Right;
            this.labelControl1.Location = new System.Drawing.Point(50, 7);
            this.labelControl1.Name = "labelControl1";
            this.labelControl1.Padding = new System.Windows.Forms.Padding(4);
            this.labelControl1.Size = new System.Drawing.Size(16, 41);
            this.labelControl1.TabIndex = 3;
            this.labelControl1.Text = " ";
            // 
            // SimpleButtonPrevious
            // 
            this.SimpleButtonPrevious.Dock = System.Windows.Forms.DockStyle.Right;
            this.SimpleButtonPrevious.Location = new System.Drawing.Point(66, 7);
            this.SimpleButtonPrevious.Name = "SimpleButtonPrevious";
            this.SimpleButtonPrevious.Size = new System.Drawing.Size(88, 42);
            this.SimpleButtonPrevious.TabIndex = 1;
            this.SimpleButtonPrevious.Text = "Anterior";
            this.SimpleButtonPrevious.Click += new System.EventHandler(this.SimpleButtonPrevious_Click);
            // 
            // LabelControlInfoPages
            // 
            this.LabelControlInfoPages.Appearance.Font = new System.Drawing.Font("Tahoma", 20F);
            this.LabelControlInfoPages.Appearance.Options.UseFont = true;
            this.LabelControlInfoPages.Dock = System.Windows.Forms.DockStyle.Right;
            this.LabelControlInfoPages.Location = new System.Drawing.Point(154, 7);
            this.LabelControlInfoPages.Name = "LabelControlInfoPages";
            this.LabelControlInfoPages.Padding = new System.Windows.Forms.Padding(8, 4, 8, 4);
            this.LabelControlInfoPages.Size = new System.Drawing.Size(71, 41);
            this.LabelControlInfoPages.TabIndex = 2;
            this.LabelControlInfoPages.Text = "8/19";
            // 
            // SimpleButtonNext
            // 
            this.SimpleButtonNext.Dock = System.Windows.Forms.DockStyle.Right;
            this.SimpleButtonNext.Location = new System.Drawing.Point(225, 7);
            this.SimpleButtonNext.Name = "SimpleButtonNext";
            this.SimpleButtonNext.Size = new System.Drawing.Size(133, 42);
            this.SimpleButtonNext.TabIndex = 0;
            this.SimpleButtonNext.Text = "(F3) Siguiente";
            this.SimpleButtonNext.Click += new System.EventHandler(this.SimpleButtonNext_Click);
            // 
            // LabelControlPageCode
            // 
            this.LabelControlPageCode.Location = new System.Drawing.Point(122, 35);
            this.LabelControlPageCode.Name = "LabelControlPageCode";
            this.LabelControlPageCode.Size = new System.Drawing.Size(49, 13);
            this.LabelControlPageCode.TabIndex = 2;
            this.LabelControlPageCode.Text = "PageCode";
            // 
            // LabelControlPageId
            // 
            this.LabelControlPageId.Appearance.Font = new System.Drawing.Font("Tahoma", 8.25F, System.Drawing.FontStyle.Bold);
            this.LabelControlPageId.Appearance.Options.UseFont = true;
            this.LabelControlPageId.Location = new System.Drawing.Point(69, 35);
            this.LabelControlPageId.Name = "LabelControlPageId";
            this.LabelControlPageId.Size = new System.Drawing.Size(40, 13);
            this.LabelControlPageId.TabIndex = 1;
            this.LabelControlPageId.Text = "PageId";
            // 
            // LabelControlPageCaption
            // 
            this.LabelControlPageCaption.Location = new System.Drawing.Point(12, 35);
            this.LabelControlPageCaption.Name = "LabelControlPageCaption";
            this.LabelControlPageCaption.Size = new System.Drawing.Size(32, 13);
            this.LabelControlPageCaption.TabIndex = 0;
            this.LabelControlPageCaption.Text = "Página";
            // 
            // LayoutC
            // 
            this.LayoutC.Dock = System.Windows.Forms.DockStyle.Fill;
            this.LayoutC.Location = new System.Drawing.Point(0, 60);
            this.LayoutC.Name = "LayoutC";
            this.LayoutC.Root = this.Root;
            this.LayoutC.Size = new System.Drawing.Size(702, 402);
            this.LayoutC.TabIndex = 1;
            this.LayoutC.Text = "layoutControl1";
            // 
            // Root
            // 
            this.Root.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.False;
            this.Root.GroupBordersVisible = false;
            this.Root.Name = "Root";
            this.Root.Size = new System.Drawing.Size(702, 402);
            this.Root.TextVisible = false;
            // 
            // FrmForm
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(702, 462);
            this.Controls.Add(this.LayoutC);
            this.Controls.Add(this.PanelControlTop);
            this.Name = "FrmForm";
            this.Text = "Form";
            this.Load += new System.EventHandler(this.FrmForm_Load);
            this.Shown += new System.EventHandler(this.FrmForm_Shown);
            ((System.ComponentModel.ISupportInitialize)(this.PanelControlTop)).EndInit();
            this.PanelControlTop.ResumeLayout(false);
            this.PanelControlTop.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.PanelControlButtons)).EndInit();
            this.PanelControlButtons.ResumeLayout(false);
            this.PanelControlButtons.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.LayoutC)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.Root)).EndInit();
            this.ResumeLayout(false);

        }

        #endregion

        private DevExpress.XtraEditors.PanelControl PanelControlTop;
        private DevExpress.XtraEditors.PanelControl PanelControlButtons;
        private DevExpress.XtraEditors.LabelControl LabelControlPageCode;
        private DevExpress.XtraEditors.LabelControl LabelControlPageId;
        private DevExpress.XtraEditors.LabelControl LabelControlPageCaption;
        private DevExpress.XtraEditors.LabelControl LabelControlFormCode;
        private DevExpress.XtraEditors.LabelControl LabelControlFormId;
        private DevExpress.XtraEditors.LabelControl LabelControlFormCaption;
        private DevExpress.XtraEditors.SimpleButton SimpleButtonNext;
        private DevExpress.XtraEditors.SimpleButton SimpleButtonInfo;
        private DevExpress.XtraEditors.LabelControl labelControl1;
        private DevExpress.XtraEditors.SimpleButton SimpleButtonPrevious;
        private DevExpress.XtraLayout.LayoutControl LayoutC;
        private DevExpress.XtraLayout.LayoutControlGroup Root;
        private DevExpress.XtraEditors.LabelControl LabelControlInfoPages;
    }
}

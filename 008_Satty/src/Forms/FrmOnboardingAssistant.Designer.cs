namespace Satty.Forms
{
    partial class FrmOnboardingAssistant
    {
        /// <summary>
        /// Variable del diseñador necesaria.
        /// </summary>
        private System.ComponentModel.IContainer components = null;

        /// <summary>
        /// Limpiar los recursos que se estén utilizando.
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
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(FrmOnboardingAssistant));
            this.WizardOnBoardingControl = new DevExpress.XtraWizard.WizardControl();
            this.WelcomeWizardPage1 = new DevExpress.XtraWizard.WelcomeWizardPage();
            this.WizardPageCompany = new DevExpress.XtraWizard.WizardPage();
            this.LInfoVat = new DevExpress.XtraEditors.LabelControl();
            this.GroupEndUserInfo = new DevExpress.XtraEditors.GroupControl();
            this.labelControl1 = new DevExpress.XtraEditors.LabelControl();
            this.TEndUserContactFirstName = new DevExpress.XtraEditors.TextEdit();
            this.LCompanyName = new DevExpress.XtraEditors.LabelControl();
            this.TEndUserName = new DevExpress.XtraEditors.TextEdit();
            this.LCompanyAlias = new DevExpress.XtraEditors.LabelControl();
            this.TEndUserNickName = new DevExpress.XtraEditors.TextEdit();
            this.TEndUserWebSite = new DevExpress.XtraEditors.TextEdit();
            this.LEndUserAddress = new DevExpress.XtraEditors.LabelControl();
            this.TCompanyCountry = new DevExpress.XtraEditors.TextEdit();
            this.labelControl2 = new DevExpress.XtraEditors.LabelControl();
            this.labelControl15 = new DevExpress.XtraEditors.LabelControl();
            this.TCompanyZip = new DevExpress.XtraEditors.TextEdit();
            this.labelControl3 = new DevExpress.XtraEditors.LabelControl();
            this.TCompanyLocation = new DevExpress.XtraEditors.TextEdit();
            this.labelControl4 = new DevExpress.XtraEditors.LabelControl();
            this.TCompanyState = new DevExpress.XtraEditors.TextEdit();
            this.TEndUserEmail = new DevExpress.XtraEditors.TextEdit();
            this.labelControl5 = new DevExpress.XtraEditors.LabelControl();
            this.labelControl7 = new DevExpress.XtraEditors.LabelControl();
            this.TEndUserContactLastName = new DevExpress.XtraEditors.TextEdit();
            this.TEndUserPhoneNumber = new DevExpress.XtraEditors.TextEdit();
            this.labelControl6 = new DevExpress.XtraEditors.LabelControl();
            this.BFindVat = new DevExpress.XtraEditors.SimpleButton();
            this.TTenantName = new DevExpress.XtraEditors.TextEdit();
            this.labelControl9 = new DevExpress.XtraEditors.LabelControl();
            this.TTenantVatID = new DevExpress.XtraEditors.TextEdit();
            this.labelControl8 = new DevExpress.XtraEditors.LabelControl();
            this.TEndUserVatID = new DevExpress.XtraEditors.TextEdit();
            this.LCompanyVat = new DevExpress.XtraEditors.LabelControl();
            this.CompletionWizardPage = new DevExpress.XtraWizard.CompletionWizardPage();
            this.WizardPageProduct = new DevExpress.XtraWizard.WizardPage();
            this.GroupControlCompanies = new DevExpress.XtraEditors.GroupControl();
            this.GridControlCompanies = new DevExpress.XtraGrid.GridControl();
            this.GridViewCompanies = new DevExpress.XtraGrid.Views.Grid.GridView();
            this.GroupControlProduct = new DevExpress.XtraEditors.GroupControl();
            this.TxtProduct = new DevExpress.XtraEditors.TextEdit();
            this.LInfoNumLic = new DevExpress.XtraEditors.LabelControl();
            this.SimpleButtonNumLicAuto = new DevExpress.XtraEditors.SimpleButton();
            this.labelControl20 = new DevExpress.XtraEditors.LabelControl();
            this.TxtQuantity = new DevExpress.XtraEditors.TextEdit();
            this.LQuantity = new DevExpress.XtraEditors.LabelControl();
            this.CoBaseProduct = new DevExpress.XtraEditors.ComboBoxEdit();
            this.labelControl19 = new DevExpress.XtraEditors.LabelControl();
            this.CoApp = new DevExpress.XtraEditors.ComboBoxEdit();
            this.labelControl18 = new DevExpress.XtraEditors.LabelControl();
            this.WizardPageContract = new DevExpress.XtraWizard.WizardPage();
            this.TContract = new DevExpress.XtraEditors.MemoEdit();
            this.PanelContractAccept = new DevExpress.XtraEditors.PanelControl();
            this.CheckEditHeLeido = new DevExpress.XtraEditors.CheckEdit();
            this.WizardPageSqlServer = new DevExpress.XtraWizard.WizardPage();
            this.GroupControlSqlServer = new DevExpress.XtraEditors.GroupControl();
            this.SimpleButtonGetSqlServerGuid = new DevExpress.XtraEditors.SimpleButton();
            this.labelControl17 = new DevExpress.XtraEditors.LabelControl();
            this.labelControl11 = new DevExpress.XtraEditors.LabelControl();
            this.TxtSqlInstance = new DevExpress.XtraEditors.TextEdit();
            this.TxtSqlServerGUID = new DevExpress.XtraEditors.TextEdit();
            this.TxtSqlDatabase = new DevExpress.XtraEditors.TextEdit();
            this.labelControl14 = new DevExpress.XtraEditors.LabelControl();
            this.labelControl10 = new DevExpress.XtraEditors.LabelControl();
            this.TxtSqlPassword = new DevExpress.XtraEditors.TextEdit();
            this.labelControl12 = new DevExpress.XtraEditors.LabelControl();
            this.labelControl13 = new DevExpress.XtraEditors.LabelControl();
            this.TxtSqlUser = new DevExpress.XtraEditors.TextEdit();
            ((System.ComponentModel.ISupportInitialize)(this.WizardOnBoardingControl)).BeginInit();
            this.WizardOnBoardingControl.SuspendLayout();
            this.WizardPageCompany.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.GroupEndUserInfo)).BeginInit();
            this.GroupEndUserInfo.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.TEndUserContactFirstName.Properties)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.TEndUserName.Properties)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.TEndUserNickName.Properties)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.TEndUserWebSite.Properties)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.TCompanyCountry.Properties)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.TCompanyZip.Properties)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.TCompanyLocation.Properties)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.TCompanyState.Properties)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.TEndUserEmail.Properties)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.TEndUserContactLastName.Properties)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.TEndUserPhoneNumber.Properties)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.TTenantName.Properties)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.TTenantVatID.Properties)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.TEndUserVatID.Properties)).BeginInit();
            this.WizardPageProduct.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.GroupControlCompanies)).BeginInit();
            this.GroupControlCompanies.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.GridControlCompanies)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.GridViewCompanies)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.GroupControlProduct)).BeginInit();
            this.GroupControlProduct.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.TxtProduct.Properties)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.TxtQuantity.Properties)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.CoBaseProduct.Properties)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.CoApp.Properties)).BeginInit();
            this.WizardPageContract.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.TContract.Properties)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.PanelContractAccept)).BeginInit();
            this.PanelContractAccept.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.CheckEditHeLeido.Properties)).BeginInit();
            this.WizardPageSqlServer.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.GroupControlSqlServer)).BeginInit();
            this.GroupControlSqlServer.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.TxtSqlInstance.Properties)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.TxtSqlServerGUID.Properties)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.TxtSqlDatabase.Properties)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.TxtSqlPassword.Properties)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.TxtSqlUser.Properties)).BeginInit();
            this.SuspendLayout();
            // 
            // WizardOnBoardingControl
            // 
            this.WizardOnBoardingControl.CancelText = "Cancelar";
            this.WizardOnBoardingControl.Controls.Add(this.WelcomeWizardPage1);
            this.WizardOnBoardingControl.Controls.Add(this.WizardPageCompany);
            this.WizardOnBoardingControl.Controls.Add(this.CompletionWizardPage);
            this.WizardOnBoardingControl.Controls.Add(this.WizardPageProduct);
            this.WizardOnBoardingControl.Controls.Add(this.WizardPageContract);
            this.WizardOnBoardingControl.Controls.Add(this.WizardPageSqlServer);
            this.WizardOnBoardingControl.Dock = System.Windows.Forms.DockStyle.Fill;
            this.WizardOnBoardingControl.FinishText = "&Finalizar";
            this.WizardOnBoardingControl.HelpText = "A&yuda";
            this.WizardOnBoardingControl.Name = "WizardOnBoardingControl";
            this.WizardOnBoardingControl.NextText = "&Siguiente >";
            this.WizardOnBoardingControl.Pages.AddRange(new DevExpress.XtraWizard.BaseWizardPage[] {
            this.WelcomeWizardPage1,
            this.WizardPageCompany,
            this.WizardPageSqlServer,
            this.WizardPageProduct,
            this.WizardPageContract,
            this.CompletionWizardPage});
            this.WizardOnBoardingControl.PreviousText = "< &Anterior";
            this.WizardOnBoardingControl.Size = new System.Drawing.Size(741, 493);
            this.WizardOnBoardingControl.CancelClick += new System.ComponentModel.CancelEventHandler(this.WizardOnBoardingControl_CancelClick);
            this.WizardOnBoardingControl.FinishClick += new System.ComponentModel.CancelEventHandler(this.WizardOnBoardingControl_FinishClick);
            // 
            // WelcomeWizardPage1
            // 
            this.WelcomeWizardPage1.IntroductionText = resources.GetString("WelcomeWizardPage1.IntroductionText");
            this.WelcomeWizardPage1.Name = "WelcomeWizardPage1";
            this.WelcomeWizardPage1.ProceedText = "Para continuar pulse \"Siguiente\"";
            this.WelcomeWizardPage1.Size = new System.Drawing.Size(524, 361);
            this.WelcomeWizardPage1.Text = "Asistente de registro de aplicación";
            // 
            // WizardPageCompany
            // 
            this.WizardPageCompany.Controls.Add(this.LInfoVat);
            this.WizardPageCompany.Controls.Add(this.GroupEndUserInfo);
            this.WizardPageCompany.Controls.Add(this.BFindVat);
            this.WizardPageCompany.Controls.Add(this.TTenantName);
            this.WizardPageCompany.Controls.Add(this.labelControl9);
            this.WizardPageCompany.Controls.Add(this.TTenantVatID);
            this.WizardPageCompany.Controls.Add(this.labelControl8);
            this.WizardPageCompany.Controls.Add(this.TEndUserVatID);
            this.WizardPageCompany.Controls.Add(this.LCompanyVat);
            this.WizardPageCompany.DescriptionText = "Indique los datos de la empresa";
            this.WizardPageCompany.Name = "WizardPageCompany";
            this.WizardPageCompany.Size = new System.Drawing.Size(709, 350);
            this.WizardPageCompany.Text = "DATOS DE USUARIO FINAL";
            // 
            // LInfoVat
            // 
            this.LInfoVat.Location = new System.Drawing.Point(372, 21);
            this.LInfoVat.Name = "LInfoVat";
            this.LInfoVat.Size = new System.Drawing.Size(12, 13);
            this.LInfoVat.TabIndex = 3;
            this.LInfoVat.Text = "...";
            // 
            // GroupEndUserInfo
            // 
            this.GroupEndUserInfo.Controls.Add(this.labelControl1);
            this.GroupEndUserInfo.Controls.Add(this.TEndUserContactFirstName);
            this.GroupEndUserInfo.Controls.Add(this.LCompanyName);
            this.GroupEndUserInfo.Controls.Add(this.TEndUserName);
            this.GroupEndUserInfo.Controls.Add(this.LCompanyAlias);
            this.GroupEndUserInfo.Controls.Add(this.TEndUserNickName);
            this.GroupEndUserInfo.Controls.Add(this.TEndUserWebSite);
            this.GroupEndUserInfo.Controls.Add(this.LEndUserAddress);
            this.GroupEndUserInfo.Controls.Add(this.TCompanyCountry);
            this.GroupEndUserInfo.Controls.Add(this.labelControl2);
            this.GroupEndUserInfo.Controls.Add(this.labelControl15);
            this.GroupEndUserInfo.Controls.Add(this.TCompanyZip);
            this.GroupEndUserInfo.Controls.Add(this.labelControl3);
            this.GroupEndUserInfo.Controls.Add(this.TCompanyLocation);
            this.GroupEndUserInfo.Controls.Add(this.labelControl4);
            this.GroupEndUserInfo.Controls.Add(this.TCompanyState);
            this.GroupEndUserInfo.Controls.Add(this.TEndUserEmail);
            this.GroupEndUserInfo.Controls.Add(this.labelControl5);
            this.GroupEndUserInfo.Controls.Add(this.labelControl7);
            this.GroupEndUserInfo.Controls.Add(this.TEndUserContactLastName);
            this.GroupEndUserInfo.Controls.Add(this.TEndUserPhoneNumber);
            this.GroupEndUserInfo.Controls.Add(this.labelControl6);
            this.GroupEndUserInfo.Enabled = false;
            this.GroupEndUserInfo.Location = new System.Drawing.Point(15, 48);
            this.GroupEndUserInfo.Name = "GroupEndUserInfo";
            this.GroupEndUserInfo.Size = new System.Drawing.Size(674, 222);
            this.GroupEndUserInfo.TabIndex = 4;
            this.GroupEndUserInfo.Text = "Datos de usuario final";
            // 
            // labelControl1
            // 
            this.labelControl1.Location = new System.Drawing.Point(218, 166);
            this.labelControl1.Name = "labelControl1";
            this.labelControl1.Size = new System.Drawing.Size(42, 13);
            this.labelControl1.TabIndex = 16;
            this.labelControl1.Text = "Apellidos";
            // 
            // TEndUserContactFirstName
            // 
            this.TEndUserContactFirstName.Location = new System.Drawing.Point(114, 163);
            this.TEndUserContactFirstName.Name = "TEndUserContactFirstName";
            this.TEndUserContactFirstName.Size = new System.Drawing.Size(91, 20);
            this.TEndUserContactFirstName.TabIndex = 15;
            // 
            // LCompanyName
            // 
            this.LCompanyName.Location = new System.Drawing.Point(17, 36);
            this.LCompanyName.Name = "LCompanyName";
            this.LCompanyName.Size = new System.Drawing.Size(81, 13);
            this.LCompanyName.TabIndex = 0;
            this.LCompanyName.Text = "Nombre empresa";
            // 
            // TEndUserName
            // 
            this.TEndUserName.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.TEndUserName.Location = new System.Drawing.Point(114, 33);
            this.TEndUserName.Name = "TEndUserName";
            this.TEndUserName.Size = new System.Drawing.Size(541, 20);
            this.TEndUserName.TabIndex = 1;
            // 
            // LCompanyAlias
            // 
            this.LCompanyAlias.Location = new System.Drawing.Point(17, 62);
            this.LCompanyAlias.Name = "LCompanyAlias";
            this.LCompanyAlias.Size = new System.Drawing.Size(22, 13);
            this.LCompanyAlias.TabIndex = 2;
            this.LCompanyAlias.Text = "Alias";
            // 
            // TEndUserNickName
            // 
            this.TEndUserNickName.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.TEndUserNickName.Location = new System.Drawing.Point(114, 59);
            this.TEndUserNickName.Name = "TEndUserNickName";
            this.TEndUserNickName.Size = new System.Drawing.Size(541, 20);
            this.TEndUserNickName.TabIndex = 3;
            // 
            // TEndUserWebSite
            // 
            this.TEndUserWebSite.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.TEndUserWebSite.Location = new System.Drawing.Point(114, 85);
            this.TEndUserWebSite.Name = "TEndUserWebSite";
            this.TEndUserWebSite.Size = new System.Drawing.Size(541, 20);
            this.TEndUserWebSite.TabIndex = 5;
            // 
            // LEndUserAddress
            // 
            this.LEndUserAddress.Location = new System.Drawing.Point(17, 88);
            this.LEndUserAddress.Name = "LEndUserAddress";
            this.LEndUserAddress.Size = new System.Drawing.Size(55, 13);
            this.LEndUserAddress.TabIndex = 4;
            this.LEndUserAddress.Text = "Pagina web";
            // 
            // TCompanyCountry
            // 
            this.TCompanyCountry.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.TCompanyCountry.Location = new System.Drawing.Point(270, 137);
            this.TCompanyCountry.Name = "TCompanyCountry";
            this.TCompanyCountry.Properties.ReadOnly = true;
            this.TCompanyCountry.Size = new System.Drawing.Size(385, 20);
            this.TCompanyCountry.TabIndex = 13;
            // 
            // labelControl2
            // 
            this.labelControl2.Location = new System.Drawing.Point(17, 114);
            this.labelControl2.Name = "labelControl2";
            this.labelControl2.Size = new System.Drawing.Size(65, 13);
            this.labelControl2.TabIndex = 6;
            this.labelControl2.Text = "Código postal";
            // 
            // labelControl15
            // 
            this.labelControl15.Location = new System.Drawing.Point(218, 140);
            this.labelControl15.Name = "labelControl15";
            this.labelControl15.Size = new System.Drawing.Size(19, 13);
            this.labelControl15.TabIndex = 12;
            this.labelControl15.Text = "Pais";
            // 
            // TCompanyZip
            // 
            this.TCompanyZip.Location = new System.Drawing.Point(114, 111);
            this.TCompanyZip.Name = "TCompanyZip";
            this.TCompanyZip.Properties.ReadOnly = true;
            this.TCompanyZip.Size = new System.Drawing.Size(91, 20);
            this.TCompanyZip.TabIndex = 7;
            // 
            // labelControl3
            // 
            this.labelControl3.Location = new System.Drawing.Point(218, 114);
            this.labelControl3.Name = "labelControl3";
            this.labelControl3.Size = new System.Drawing.Size(44, 13);
            this.labelControl3.TabIndex = 8;
            this.labelControl3.Text = "Localidad";
            // 
            // TCompanyLocation
            // 
            this.TCompanyLocation.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.TCompanyLocation.Location = new System.Drawing.Point(270, 111);
            this.TCompanyLocation.Name = "TCompanyLocation";
            this.TCompanyLocation.Properties.ReadOnly = true;
            this.TCompanyLocation.Size = new System.Drawing.Size(385, 20);
            this.TCompanyLocation.TabIndex = 9;
            // 
            // labelControl4
            // 
            this.labelControl4.Location = new System.Drawing.Point(17, 140);
            this.labelControl4.Name = "labelControl4";
            this.labelControl4.Size = new System.Drawing.Size(43, 13);
            this.labelControl4.TabIndex = 10;
            this.labelControl4.Text = "Provincia";
            // 
            // TCompanyState
            // 
            this.TCompanyState.Location = new System.Drawing.Point(114, 137);
            this.TCompanyState.Name = "TCompanyState";
            this.TCompanyState.Properties.ReadOnly = true;
            this.TCompanyState.Size = new System.Drawing.Size(91, 20);
            this.TCompanyState.TabIndex = 11;
            // 
            // TEndUserEmail
            // 
            this.TEndUserEmail.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.TEndUserEmail.Location = new System.Drawing.Point(270, 189);
            this.TEndUserEmail.Name = "TEndUserEmail";
            this.TEndUserEmail.Size = new System.Drawing.Size(385, 20);
            this.TEndUserEmail.TabIndex = 21;
            // 
            // labelControl5
            // 
            this.labelControl5.Location = new System.Drawing.Point(17, 166);
            this.labelControl5.Name = "labelControl5";
            this.labelControl5.Size = new System.Drawing.Size(88, 13);
            this.labelControl5.TabIndex = 14;
            this.labelControl5.Text = "Contacto: Nombre";
            // 
            // labelControl7
            // 
            this.labelControl7.Location = new System.Drawing.Point(218, 192);
            this.labelControl7.Name = "labelControl7";
            this.labelControl7.Size = new System.Drawing.Size(24, 13);
            this.labelControl7.TabIndex = 20;
            this.labelControl7.Text = "Email";
            // 
            // TEndUserContactLastName
            // 
            this.TEndUserContactLastName.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.TEndUserContactLastName.Location = new System.Drawing.Point(270, 163);
            this.TEndUserContactLastName.Name = "TEndUserContactLastName";
            this.TEndUserContactLastName.Size = new System.Drawing.Size(385, 20);
            this.TEndUserContactLastName.TabIndex = 17;
            // 
            // TEndUserPhoneNumber
            // 
            this.TEndUserPhoneNumber.Location = new System.Drawing.Point(114, 189);
            this.TEndUserPhoneNumber.Name = "TEndUserPhoneNumber";
            this.TEndUserPhoneNumber.Size = new System.Drawing.Size(91, 20);
            this.TEndUserPhoneNumber.TabIndex = 19;
            // 
            // labelControl6
            // 
            this.labelControl6.Location = new System.Drawing.Point(17, 192);
            this.labelControl6.Name = "labelControl6";
            this.labelControl6.Size = new System.Drawing.Size(42, 13);
            this.labelControl6.TabIndex = 18;
            this.labelControl6.Text = "Teléfono";
            // 
            // BFindVat
            // 
            this.BFindVat.Location = new System.Drawing.Point(261, 16);
            this.BFindVat.Name = "BFindVat";
            this.BFindVat.Size = new System.Drawing.Size(75, 23);
            this.BFindVat.TabIndex = 2;
            this.BFindVat.Text = "Buscar";
            this.BFindVat.Click += new System.EventHandler(this.TxtFindVat_Click);
            // 
            // TTenantName
            // 
            this.TTenantName.Location = new System.Drawing.Point(101, 310);
            this.TTenantName.Name = "TTenantName";
            this.TTenantName.Properties.ReadOnly = true;
            this.TTenantName.Size = new System.Drawing.Size(588, 20);
            this.TTenantName.TabIndex = 8;
            // 
            // labelControl9
            // 
            this.labelControl9.Location = new System.Drawing.Point(15, 313);
            this.labelControl9.Name = "labelControl9";
            this.labelControl9.Size = new System.Drawing.Size(54, 13);
            this.labelControl9.TabIndex = 7;
            this.labelControl9.Text = "Distribuidor";
            // 
            // TTenantVatID
            // 
            this.TTenantVatID.Location = new System.Drawing.Point(101, 285);
            this.TTenantVatID.Name = "TTenantVatID";
            this.TTenantVatID.Properties.ReadOnly = true;
            this.TTenantVatID.Size = new System.Drawing.Size(588, 20);
            this.TTenantVatID.TabIndex = 6;
            // 
            // labelControl8
            // 
            this.labelControl8.Location = new System.Drawing.Point(15, 288);
            this.labelControl8.Name = "labelControl8";
            this.labelControl8.Size = new System.Drawing.Size(73, 13);
            this.labelControl8.TabIndex = 5;
            this.labelControl8.Text = "CIF distribuidor";
            // 
            // TEndUserVatID
            // 
            this.TEndUserVatID.Location = new System.Drawing.Point(129, 18);
            this.TEndUserVatID.Name = "TEndUserVatID";
            this.TEndUserVatID.Size = new System.Drawing.Size(112, 20);
            this.TEndUserVatID.TabIndex = 1;
            this.TEndUserVatID.EditValueChanged += new System.EventHandler(this.TCompanyVatCode_EditValueChanged);
            // 
            // LCompanyVat
            // 
            this.LCompanyVat.Location = new System.Drawing.Point(15, 21);
            this.LCompanyVat.Name = "LCompanyVat";
            this.LCompanyVat.Size = new System.Drawing.Size(95, 13);
            this.LCompanyVat.TabIndex = 0;
            this.LCompanyVat.Text = "CIF del usuario final";
            // 
            // CompletionWizardPage
            // 
            this.CompletionWizardPage.FinishText = "Ha completado el asistente. \r\nTras pulsar \'Finalizar\' se le enviará un email con" +
    " los datos de registro.\r\n";
            this.CompletionWizardPage.Name = "CompletionWizardPage";
            this.CompletionWizardPage.ProceedText = "Para finalizar el asistente pulse \'Finalizar\'";
            this.CompletionWizardPage.Size = new System.Drawing.Size(524, 361);
            this.CompletionWizardPage.Text = "Finalizar asistente de registro";
            // 
            // WizardPageProduct
            // 
            this.WizardPageProduct.Controls.Add(this.GroupControlCompanies);
            this.WizardPageProduct.Controls.Add(this.GroupControlProduct);
            this.WizardPageProduct.DescriptionText = "Indique los datos del producto a licenciar.";
            this.WizardPageProduct.Name = "WizardPageProduct";
            this.WizardPageProduct.Size = new System.Drawing.Size(709, 350);
            this.WizardPageProduct.Text = "Datos del producto a licenciar";
            this.WizardPageProduct.PageValidating += new DevExpress.XtraWizard.WizardPageValidatingEventHandler(this.WizardPageProduct_PageValidating);
            // 
            // GroupControlCompanies
            // 
            this.GroupControlCompanies.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom) 
            | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.GroupControlCompanies.Controls.Add(this.GridControlCompanies);
            this.GroupControlCompanies.Location = new System.Drawing.Point(16, 149);
            this.GroupControlCompanies.Name = "GroupControlCompanies";
            this.GroupControlCompanies.Size = new System.Drawing.Size(678, 184);
            this.GroupControlCompanies.TabIndex = 1;
            this.GroupControlCompanies.Text = "Empresas";
            this.GroupControlCompanies.Visible = false;
            // 
            // GridControlCompanies
            // 
            this.GridControlCompanies.Dock = System.Windows.Forms.DockStyle.Fill;
            this.GridControlCompanies.Location = new System.Drawing.Point(2, 23);
            this.GridControlCompanies.MainView = this.GridViewCompanies;
            this.GridControlCompanies.Name = "GridControlCompanies";
            this.GridControlCompanies.Size = new System.Drawing.Size(674, 159);
            this.GridControlCompanies.TabIndex = 0;
            this.GridControlCompanies.ViewCollection.AddRange(new DevExpress.XtraGrid.Views.Base.BaseView[] {
            this.GridViewCompanies});
            this.GridControlCompanies.Click += new System.EventHandler(this.GridControlCompanies_Click);
            // 
            // GridViewCompanies
            // 
            this.GridViewCompanies.GridControl = this.GridControlCompanies;
            this.GridViewCompanies.Name = "GridViewCompanies";
            this.GridViewCompanies.OptionsBehavior.Editable = false;
            this.GridViewCompanies.OptionsSelection.MultiSelect = true;
            this.GridViewCompanies.OptionsSelection.MultiSelectMode = DevExpress.XtraGrid.Views.Grid.GridMultiSelectMode.CheckBoxRowSelect;
            this.GridViewCompanies.OptionsView.ColumnAutoWidth = false;
            this.GridViewCompanies.OptionsView.ShowGroupPanel = false;
            this.GridViewCompanies.SelectionChanged += new DevExpress.Data.SelectionChangedEventHandler(this.GridViewCompanies_SelectionChanged);
            // 
            // GroupControlProduct
            // 
            this.GroupControlProduct.Controls.Add(this.TxtProduct);
            this.GroupControlProduct.Controls.Add(this.LInfoNumLic);
            this.GroupControlProduct.Controls.Add(this.SimpleButtonNumLicAuto);
            this.GroupControlProduct.Controls.Add(this.labelControl20);
            this.GroupControlProduct.Controls.Add(this.TxtQuantity);
            this.GroupControlProduct.Controls.Add(this.LQuantity);
            this.GroupControlProduct.Controls.Add(this.CoBaseProduct);
            this.GroupControlProduct.Controls.Add(this.labelControl19);
            this.GroupControlProduct.Controls.Add(this.CoApp);
            this.GroupControlProduct.Controls.Add(this.labelControl18);
            this.GroupControlProduct.Location = new System.Drawing.Point(16, 14);
            this.GroupControlProduct.Name = "GroupControlProduct";
            this.GroupControlProduct.Size = new System.Drawing.Size(678, 129);
            this.GroupControlProduct.TabIndex = 0;
            this.GroupControlProduct.Text = "Producto";
            // 
            // TxtProduct
            // 
            this.TxtProduct.EditValue = "";
            this.TxtProduct.Location = new System.Drawing.Point(333, 64);
            this.TxtProduct.Name = "TxtProduct";
            this.TxtProduct.Properties.ReadOnly = true;
            this.TxtProduct.Size = new System.Drawing.Size(325, 20);
            this.TxtProduct.TabIndex = 5;
            // 
            // LInfoNumLic
            // 
            this.LInfoNumLic.Location = new System.Drawing.Point(224, 117);
            this.LInfoNumLic.Name = "LInfoNumLic";
            this.LInfoNumLic.Size = new System.Drawing.Size(378, 26);
            this.LInfoNumLic.TabIndex = 9;
            this.LInfoNumLic.Text = "Nº de licencias (Auto) facturará la base + empresas usadas en el mes anterior.\r\nEn" +
    " caso de que indique un número de licencias, deberá indicar cuales\r\n";
            this.LInfoNumLic.Visible = false;
            // 
            // SimpleButtonNumLicAuto
            // 
            this.SimpleButtonNumLicAuto.Location = new System.Drawing.Point(451, 88);
            this.SimpleButtonNumLicAuto.Name = "SimpleButtonNumLicAuto";
            this.SimpleButtonNumLicAuto.Size = new System.Drawing.Size(102, 23);
            this.SimpleButtonNumLicAuto.TabIndex = 8;
            this.SimpleButtonNumLicAuto.Text = "(Auto)";
            this.SimpleButtonNumLicAuto.Visible = false;
            // 
            // labelControl20
            // 
            this.labelControl20.Location = new System.Drawing.Point(241, 67);
            this.labelControl20.Name = "labelControl20";
            this.labelControl20.Size = new System.Drawing.Size(81, 13);
            this.labelControl20.TabIndex = 4;
            this.labelControl20.Text = "Producto usuario";
            // 
            // TxtQuantity
            // 
            this.TxtQuantity.EditValue = "";
            this.TxtQuantity.Location = new System.Drawing.Point(333, 90);
            this.TxtQuantity.Name = "TxtQuantity";
            this.TxtQuantity.Size = new System.Drawing.Size(112, 20);
            this.TxtQuantity.TabIndex = 7;
            // 
            // LQuantity
            // 
            this.LQuantity.Location = new System.Drawing.Point(241, 93);
            this.LQuantity.Name = "LQuantity";
            this.LQuantity.Size = new System.Drawing.Size(69, 13);
            this.LQuantity.TabIndex = 6;
            this.LQuantity.Text = "Nº de licencias";
            // 
            // CoBaseProduct
            // 
            this.CoBaseProduct.Location = new System.Drawing.Point(333, 38);
            this.CoBaseProduct.Name = "CoBaseProduct";
            this.CoBaseProduct.Properties.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] {
            new DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)});
            this.CoBaseProduct.Size = new System.Drawing.Size(325, 20);
            this.CoBaseProduct.TabIndex = 3;
            this.CoBaseProduct.SelectedIndexChanged += new System.EventHandler(this.CoBaseProduct_SelectedIndexChanged);
            // 
            // labelControl19
            // 
            this.labelControl19.Location = new System.Drawing.Point(241, 41);
            this.labelControl19.Name = "labelControl19";
            this.labelControl19.Size = new System.Drawing.Size(69, 13);
            this.labelControl19.TabIndex = 2;
            this.labelControl19.Text = "Producto base";
            // 
            // CoApp
            // 
            this.CoApp.Location = new System.Drawing.Point(81, 38);
            this.CoApp.Name = "CoApp";
            this.CoApp.Properties.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] {
            new DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)});
            this.CoApp.Size = new System.Drawing.Size(131, 20);
            this.CoApp.TabIndex = 1;
            this.CoApp.SelectedIndexChanged += new System.EventHandler(this.CoApp_SelectedIndexChanged);
            // 
            // labelControl18
            // 
            this.labelControl18.Location = new System.Drawing.Point(16, 41);
            this.labelControl18.Name = "labelControl18";
            this.labelControl18.Size = new System.Drawing.Size(47, 13);
            this.labelControl18.TabIndex = 0;
            this.labelControl18.Text = "Aplicación";
            // 
            // WizardPageContract
            // 
            this.WizardPageContract.Controls.Add(this.TContract);
            this.WizardPageContract.Controls.Add(this.PanelContractAccept);
            this.WizardPageContract.DescriptionText = "Por favor, lea detenidamente el contrato de licencia, y marque el check solamente" +
    " si acepta todas las condiciones";
            this.WizardPageContract.Name = "WizardPageContract";
            this.WizardPageContract.Size = new System.Drawing.Size(709, 350);
            this.WizardPageContract.Text = "CLUF  Contrato de Licencia de Usuario Final";
            this.WizardPageContract.PageValidating += new DevExpress.XtraWizard.WizardPageValidatingEventHandler(this.WizardPageContract_PageValidating);
            // 
            // TContract
            // 
            this.TContract.Dock = System.Windows.Forms.DockStyle.Fill;
            this.TContract.EditValue = resources.GetString("TContract.EditValue");
            this.TContract.Location = new System.Drawing.Point(0, 0);
            this.TContract.Name = "TContract";
            this.TContract.Size = new System.Drawing.Size(709, 313);
            this.TContract.TabIndex = 1;
            // 
            // PanelContractAccept
            // 
            this.PanelContractAccept.Controls.Add(this.CheckEditHeLeido);
            this.PanelContractAccept.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.PanelContractAccept.Location = new System.Drawing.Point(0, 313);
            this.PanelContractAccept.Name = "PanelContractAccept";
            this.PanelContractAccept.Size = new System.Drawing.Size(709, 37);
            this.PanelContractAccept.TabIndex = 0;
            // 
            // CheckEditHeLeido
            // 
            this.CheckEditHeLeido.Location = new System.Drawing.Point(13, 8);
            this.CheckEditHeLeido.Name = "CheckEditHeLeido";
            this.CheckEditHeLeido.Properties.Caption = "He leído el contrato y acepto las condiciones de uso de la aplicación";
            this.CheckEditHeLeido.Size = new System.Drawing.Size(370, 20);
            this.CheckEditHeLeido.TabIndex = 0;
            // 
            // WizardPageSqlServer
            // 
            this.WizardPageSqlServer.Controls.Add(this.GroupControlSqlServer);
            this.WizardPageSqlServer.Name = "WizardPageSqlServer";
            this.WizardPageSqlServer.Size = new System.Drawing.Size(709, 350);
            this.WizardPageSqlServer.Text = "Datos del servidor SQL";
            // 
            // GroupControlSqlServer
            // 
            this.GroupControlSqlServer.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.GroupControlSqlServer.Controls.Add(this.SimpleButtonGetSqlServerGuid);
            this.GroupControlSqlServer.Controls.Add(this.labelControl17);
            this.GroupControlSqlServer.Controls.Add(this.labelControl11);
            this.GroupControlSqlServer.Controls.Add(this.TxtSqlInstance);
            this.GroupControlSqlServer.Controls.Add(this.TxtSqlServerGUID);
            this.GroupControlSqlServer.Controls.Add(this.TxtSqlDatabase);
            this.GroupControlSqlServer.Controls.Add(this.labelControl14);
            this.GroupControlSqlServer.Controls.Add(this.labelControl10);
            this.GroupControlSqlServer.Controls.Add(this.TxtSqlPassword);
            this.GroupControlSqlServer.Controls.Add(this.labelControl12);
            this.GroupControlSqlServer.Controls.Add(this.labelControl13);
            this.GroupControlSqlServer.Controls.Add(this.TxtSqlUser);
            this.GroupControlSqlServer.Location = new System.Drawing.Point(15, 14);
            this.GroupControlSqlServer.Name = "GroupControlSqlServer";
            this.GroupControlSqlServer.Size = new System.Drawing.Size(678, 179);
            this.GroupControlSqlServer.TabIndex = 12;
            this.GroupControlSqlServer.Text = "Datos de servidor SQL";
            // 
            // SimpleButtonGetSqlServerGuid
            // 
            this.SimpleButtonGetSqlServerGuid.Location = new System.Drawing.Point(556, 142);
            this.SimpleButtonGetSqlServerGuid.Name = "SimpleButtonGetSqlServerGuid";
            this.SimpleButtonGetSqlServerGuid.Size = new System.Drawing.Size(102, 23);
            this.SimpleButtonGetSqlServerGuid.TabIndex = 27;
            this.SimpleButtonGetSqlServerGuid.Text = "Obtener GUID";
            this.SimpleButtonGetSqlServerGuid.Click += new System.EventHandler(this.SimpleButtonGetSqlServerGuid_Click);
            // 
            // labelControl17
            // 
            this.labelControl17.Appearance.ForeColor = System.Drawing.Color.Red;
            this.labelControl17.Appearance.Options.UseForeColor = true;
            this.labelControl17.Location = new System.Drawing.Point(16, 39);
            this.labelControl17.Name = "labelControl17";
            this.labelControl17.Size = new System.Drawing.Size(577, 13);
            this.labelControl17.TabIndex = 26;
            this.labelControl17.Text = "*** Rellene estos datos sólo si está ejecutando la aplicación desde el equipo del" +
    " usuario final, sino déjelos en blanco ***";
            // 
            // labelControl11
            // 
            this.labelControl11.Location = new System.Drawing.Point(16, 68);
            this.labelControl11.Name = "labelControl11";
            this.labelControl11.Size = new System.Drawing.Size(44, 13);
            this.labelControl11.TabIndex = 8;
            this.labelControl11.Text = "Instancia";
            // 
            // TxtSqlInstance
            // 
            this.TxtSqlInstance.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.TxtSqlInstance.Location = new System.Drawing.Point(92, 65);
            this.TxtSqlInstance.Name = "TxtSqlInstance";
            this.TxtSqlInstance.Size = new System.Drawing.Size(566, 20);
            this.TxtSqlInstance.TabIndex = 9;
            // 
            // TxtSqlServerGUID
            // 
            this.TxtSqlServerGUID.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.TxtSqlServerGUID.Enabled = false;
            this.TxtSqlServerGUID.Location = new System.Drawing.Point(92, 143);
            this.TxtSqlServerGUID.Name = "TxtSqlServerGUID";
            this.TxtSqlServerGUID.Properties.ReadOnly = true;
            this.TxtSqlServerGUID.Size = new System.Drawing.Size(458, 20);
            this.TxtSqlServerGUID.TabIndex = 25;
            // 
            // TxtSqlDatabase
            // 
            this.TxtSqlDatabase.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.TxtSqlDatabase.EditValue = "A3ERP$SISTEMA";
            this.TxtSqlDatabase.Location = new System.Drawing.Point(92, 91);
            this.TxtSqlDatabase.Name = "TxtSqlDatabase";
            this.TxtSqlDatabase.Size = new System.Drawing.Size(566, 20);
            this.TxtSqlDatabase.TabIndex = 10;
            // 
            // labelControl14
            // 
            this.labelControl14.Location = new System.Drawing.Point(16, 146);
            this.labelControl14.Name = "labelControl14";
            this.labelControl14.Size = new System.Drawing.Size(61, 13);
            this.labelControl14.TabIndex = 24;
            this.labelControl14.Text = "Identificador";
            // 
            // labelControl10
            // 
            this.labelControl10.Location = new System.Drawing.Point(16, 94);
            this.labelControl10.Name = "labelControl10";
            this.labelControl10.Size = new System.Drawing.Size(68, 13);
            this.labelControl10.TabIndex = 11;
            this.labelControl10.Text = "Base de datos";
            // 
            // TxtSqlPassword
            // 
            this.TxtSqlPassword.Location = new System.Drawing.Point(298, 117);
            this.TxtSqlPassword.Name = "TxtSqlPassword";
            this.TxtSqlPassword.Properties.PasswordChar = '*';
            this.TxtSqlPassword.Size = new System.Drawing.Size(112, 20);
            this.TxtSqlPassword.TabIndex = 15;
            // 
            // labelControl12
            // 
            this.labelControl12.Location = new System.Drawing.Point(16, 120);
            this.labelControl12.Name = "labelControl12";
            this.labelControl12.Size = new System.Drawing.Size(36, 13);
            this.labelControl12.TabIndex = 12;
            this.labelControl12.Text = "Usuario";
            // 
            // labelControl13
            // 
            this.labelControl13.Location = new System.Drawing.Point(222, 120);
            this.labelControl13.Name = "labelControl13";
            this.labelControl13.Size = new System.Drawing.Size(56, 13);
            this.labelControl13.TabIndex = 14;
            this.labelControl13.Text = "Contraseña";
            // 
            // TxtSqlUser
            // 
            this.TxtSqlUser.EditValue = "sa";
            this.TxtSqlUser.Location = new System.Drawing.Point(92, 117);
            this.TxtSqlUser.Name = "TxtSqlUser";
            this.TxtSqlUser.Size = new System.Drawing.Size(112, 20);
            this.TxtSqlUser.TabIndex = 13;
            // 
            // FrmOnboardingAssistant
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(741, 493);
            this.Controls.Add(this.WizardOnBoardingControl);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog;
            this.MaximizeBox = false;
            this.MinimizeBox = false;
            this.Name = "FrmOnboardingAssistant";
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen;
            this.Text = "Application OnBoarding assistant";
            this.Load += new System.EventHandler(this.FrmOnboardingAssistant_Load);
            ((System.ComponentModel.ISupportInitialize)(this.WizardOnBoardingControl)).EndInit();
            this.WizardOnBoardingControl.ResumeLayout(false);
            this.WizardPageCompany.ResumeLayout(false);
            this.WizardPageCompany.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.GroupEndUserInfo)).EndInit();
            this.GroupEndUserInfo.ResumeLayout(false);
            this.GroupEndUserInfo.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.TEndUserContactFirstName.Properties)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.TEndUserName.Properties)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.TEndUserNickName.Properties)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.TEndUserWebSite.Properties)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.TCompanyCountry.Properties)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.TCompanyZip.Properties)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.TCompanyLocation.Properties)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.TCompanyState.Properties)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.TEndUserEmail.Properties)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.TEndUserContactLastName.Properties)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.TEndUserPhoneNumber.Properties)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.TTenantName.Properties)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.TTenantVatID.Properties)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.TEndUserVatID.Properties)).EndInit();
            this.WizardPageProduct.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.GroupControlCompanies)).EndInit();
            this.GroupControlCompanies.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.GridControlCompanies)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.GridViewCompanies)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.GroupControlProduct)).EndInit();
            this.GroupControlProduct.ResumeLayout(false);
            this.GroupControlProduct.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.TxtProduct.Properties)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.TxtQuantity.Properties)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.CoBaseProduct.Properties)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.CoApp.Properties)).EndInit();
            this.WizardPageContract.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.TContract.Properties)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.PanelContractAccept)).EndInit();
            this.PanelContractAccept.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.CheckEditHeLeido.Properties)).EndInit();
            this.WizardPageSqlServer.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.GroupControlSqlServer)).EndInit();
            this.GroupControlSqlServer.ResumeLayout(false);
            this.GroupControlSqlServer.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.TxtSqlInstance.Properties)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.TxtSqlServerGUID.Properties)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.TxtSqlDatabase.Properties)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.TxtSqlPassword.Properties)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.TxtSqlUser.Properties)).EndInit();
            this.ResumeLayout(false);

        }

        #endregion

        protected DevExpress.XtraWizard.WizardControl WizardOnBoardingControl;
        protected DevExpress.XtraWizard.WelcomeWizardPage WelcomeWizardPage1;
        protected DevExpress.XtraWizard.WizardPage WizardPageCompany;
        protected DevExpress.XtraWizard.CompletionWizardPage CompletionWizardPage;
        protected DevExpress.XtraEditors.LabelControl LCompanyVat;
        protected DevExpress.XtraEditors.TextEdit TEndUserName;
        protected DevExpress.XtraEditors.LabelControl LCompanyName;
        protected DevExpress.XtraEditors.TextEdit TEndUserVatID;
        protected DevExpress.XtraEditors.TextEdit TEndUserNickName;
        protected DevExpress.XtraEditors.LabelControl LCompanyAlias;
        protected DevExpress.XtraEditors.TextEdit TEndUserEmail;
        protected DevExpress.XtraEditors.LabelControl labelControl7;
        protected DevExpress.XtraEditors.TextEdit TEndUserPhoneNumber;
        protected DevExpress.XtraEditors.LabelControl labelControl6;
        protected DevExpress.XtraEditors.TextEdit TEndUserContactLastName;
        protected DevExpress.XtraEditors.LabelControl labelControl5;
        protected DevExpress.XtraEditors.TextEdit TCompanyState;
        protected DevExpress.XtraEditors.LabelControl labelControl4;
        protected DevExpress.XtraEditors.TextEdit TCompanyLocation;
        protected DevExpress.XtraEditors.LabelControl labelControl3;
        protected DevExpress.XtraEditors.TextEdit TCompanyZip;
        protected DevExpress.XtraEditors.LabelControl labelControl2;
        protected DevExpress.XtraEditors.LabelControl LEndUserAddress;
        protected DevExpress.XtraEditors.TextEdit TEndUserWebSite;
        protected DevExpress.XtraEditors.TextEdit TTenantVatID;
        protected DevExpress.XtraEditors.LabelControl labelControl8;
        protected DevExpress.XtraEditors.TextEdit TTenantName;
        protected DevExpress.XtraEditors.LabelControl labelControl9;
        protected DevExpress.XtraWizard.WizardPage WizardPageProduct;
        protected DevExpress.XtraWizard.WizardPage WizardPageContract;
        protected DevExpress.XtraEditors.MemoEdit TContract;
        protected DevExpress.XtraEditors.PanelControl PanelContractAccept;
        protected DevExpress.XtraEditors.CheckEdit CheckEditHeLeido;
        protected DevExpress.XtraEditors.TextEdit TCompanyCountry;
        protected DevExpress.XtraEditors.LabelControl labelControl15;
        private DevExpress.XtraEditors.GroupControl GroupEndUserInfo;
        private DevExpress.XtraEditors.SimpleButton BFindVat;
        protected DevExpress.XtraEditors.LabelControl LInfoVat;
        protected DevExpress.XtraEditors.TextEdit TEndUserContactFirstName;
        protected DevExpress.XtraEditors.LabelControl labelControl1;
        protected DevExpress.XtraEditors.TextEdit TxtQuantity;
        protected DevExpress.XtraEditors.LabelControl LQuantity;
        private DevExpress.XtraEditors.GroupControl GroupControlProduct;
        protected DevExpress.XtraEditors.LabelControl labelControl20;
        private DevExpress.XtraEditors.ComboBoxEdit CoBaseProduct;
        protected DevExpress.XtraEditors.LabelControl labelControl19;
        private DevExpress.XtraEditors.ComboBoxEdit CoApp;
        protected DevExpress.XtraEditors.LabelControl labelControl18;
        private DevExpress.XtraWizard.WizardPage WizardPageSqlServer;
        private DevExpress.XtraEditors.GroupControl GroupControlSqlServer;
        protected DevExpress.XtraEditors.LabelControl labelControl17;
        protected DevExpress.XtraEditors.LabelControl labelControl11;
        protected DevExpress.XtraEditors.TextEdit TxtSqlInstance;
        protected DevExpress.XtraEditors.TextEdit TxtSqlServerGUID;
        protected DevExpress.XtraEditors.TextEdit TxtSqlDatabase;
        protected DevExpress.XtraEditors.LabelControl labelControl14;
        protected DevExpress.XtraEditors.LabelControl labelControl10;
        protected DevExpress.XtraEditors.TextEdit TxtSqlPassword;
        protected DevExpress.XtraEditors.LabelControl labelControl12;
        protected DevExpress.XtraEditors.LabelControl labelControl13;
        protected DevExpress.XtraEditors.TextEdit TxtSqlUser;
        private DevExpress.XtraEditors.SimpleButton SimpleButtonGetSqlServerGuid;
        private DevExpress.XtraEditors.GroupControl GroupControlCompanies;
        private DevExpress.XtraGrid.GridControl GridControlCompanies;
        private DevExpress.XtraGrid.Views.Grid.GridView GridViewCompanies;
        protected DevExpress.XtraEditors.LabelControl LInfoNumLic;
        private DevExpress.XtraEditors.SimpleButton SimpleButtonNumLicAuto;
        protected DevExpress.XtraEditors.TextEdit TxtProduct;
    }
}

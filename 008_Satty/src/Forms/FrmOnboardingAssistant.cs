/*
 * Drives the onboarding wizard that registers an end-user organization and creates a licence for
 * it. The designer orders the pages as welcome, company, SQL server, product, contract and
 * completion. On the SQL page, the GUID button opens the connection kept in _db; the app combo
 * later uses it to list company databases, and GetVats uses it to read each checked company's tax
 * ID. The company page's search fills _endUserOrg when the VAT already exists, and otherwise the
 * finish handler posts a new organization, its contact and, for admins, a user. Finishing then
 * resolves an API key, creates the licence and an end-user API key, and closes with OK only when
 * that last key comes back non-blank.
 */
using VALRITO;
using VALRITO.Data;
using VALRITO.Satty.Models;
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using System.Windows.Forms;

namespace Satty.Forms
{
    public partial class FrmOnboardingAssistant : DevExpress.XtraEditors.XtraForm
    {
        /// <summary>
        /// Assigned only as the out argument of __Satty.GetSqlServerGuid when the GUID button is
        /// pressed, and null before that. Both the company list in CoApp_SelectedIndexChanged and
        /// GetVats query through it, so they need that button to have run first.
        /// </summary>
        private IDb _db;

        private string _contract;

        /// <summary>
        /// True only when the app combo's value is exactly "Docus"; a null EditValue gives null
        /// through the null-conditional, which compares false.
        /// </summary>
        private bool AppIsDocus => this.CoApp.EditValue?.ToString() == "Docus";
        
        /// <summary>
        /// Takes the application object behind every server call and an optional contract text. A
        /// null, empty or whitespace-only contract leaves the text the designer loaded into
        /// TContract from resources.
        /// </summary>
        public FrmOnboardingAssistant(__Satty sattyApp, string contract)
        {
            InitializeComponent();
            _sattyApp = sattyApp;
            _contract = contract;

            if (!string.IsNullOrWhiteSpace(contract))
            {
                TContract.Text = contract;
            }
        }

        /// <summary>
        /// Shows the current user's organization name and VAT in the distributor fields, which the
        /// designer makes read-only. It then loads the two app names that AppIsDocus and
        /// FinishClick compare against literally.
        /// </summary>
        private void FrmOnboardingAssistant_Load(object sender, EventArgs e)
        {
            this.TTenantName.Text = _sattyApp.CurrentUser.OrgName;
            this.TTenantVatID.Text = _sattyApp.CurrentUser.VatID;

            var apps = new string[] { "Docus", "Tree" };
            DxFW.Editors.ComboBox.Fill(this.CoApp.Properties, apps, false, true, false, false);
        }

        /// <summary>
        /// Looks up the typed VAT on the server and decides whether the end-user fields are
        /// editable. A found organization fills the fields and keeps the group locked. A missing
        /// one, or any lookup exception swallowed by the inner catch, leaves _endUserOrg null and
        /// unlocks the group, so FinishClick will create the organization.
        /// </summary>
        private async void TxtFindVat_Click(object sender, EventArgs e)
        {
            try
            {
                string vat = this.TEndUserVatID.Text;
                if (!string.IsNullOrEmpty(vat))
                {
                    try
                    {
                        _endUserOrg = await _sattyApp.GetOrganizationFromVatIdAsync(vat);
                    }
                    catch
                    {
                        _endUserOrg = null;
                    }
                    if (_endUserOrg != null)
                    {
                        this.GroupEndUserInfo.Enabled = false;

                        // Si la firma ya está registrada se rellenan los datos
                        this.LInfoVat.Text = $"Ya existe la empresa: {vat}";
                        this.TEndUserName.Text = _endUserOrg.Name;
                        this.TEndUserNickName.Text = _endUserOrg.NickName;
                        this.TEndUserEmail.Text = _endUserOrg.Email;
                        this.TEndUserVatID.Text = _endUserOrg.VatID;
                        this.TEndUserPhoneNumber.Text = _endUserOrg.PhoneNumber;
                        this.TEndUserWebSite.Text = _endUserOrg.Website;
                        this.TEndUserContactFirstName.Text = "";
                        this.TEndUserContactLastName.Text = "";
                    }
                    else
                    {
                        // Si no existe la organización, se habilitan los campos para que el
                        // usuario pueda ingresar los datos de la nueva organización.
                        this.GroupEndUserInfo.Enabled = true;
                        this.LInfoVat.Text = $"Introduzca los datos de la nueva empresa";
                    }
                }
                else
                {
                    // Only a null or empty string reaches this branch, so a VAT made of spaces is
                    // still sent to the lookup.
                    DevExpress.XtraEditors.XtraMessageBox.Show("Por favor, ingrese un VAT para buscar.", "VAT requerido", MessageBoxButtons.OK, MessageBoxIcon.Warning);
                }
            }
            catch (Exception ex)
            {
                DxFW.Alerts.Show(ex);
            }
        }
        
        /// <summary>
        /// Any edit of the end-user VAT drops the previous search message. The group starts
        /// disabled in the designer and stays disabled after a successful search, so in those
        /// states the fields are blanked and no data is left under a VAT it does not belong to.
        /// Once the group is unlocked for a new company, typed data is kept while the VAT is
        /// corrected.
        /// </summary>
        private void TCompanyVatCode_EditValueChanged(object sender, EventArgs e)
        {
            try
            {
                this.LInfoVat.Text = "";
                if (this.GroupEndUserInfo.Enabled is false)
                {
                    this.TEndUserName.Text = "";
                    this.TEndUserNickName.Text = "";
                    this.TEndUserEmail.Text = "";
                    this.TEndUserPhoneNumber.Text = "";
                    this.TEndUserContactFirstName.Text = "";
                    this.TEndUserContactLastName.Text = "";
                    this.TEndUserWebSite.Text = "";
                }
            }
            catch (Exception s)
            {
                DxFW.Alerts.Show(s);
            }
        }

        /// <summary>
        /// Only a Yes answer sets DialogResult.Cancel and closes the form; any other answer leaves
        /// the wizard on its current page.
        /// </summary>
        private void WizardOnBoardingControl_CancelClick(object sender, CancelEventArgs e)
        {
            try
            {
                if (MessageBox.Show("¿Está seguro que desea cancelar el asistente de incorporación?", "Confirmar cancelación", MessageBoxButtons.YesNo, MessageBoxIcon.Question) == DialogResult.Yes)
                {
                    this.DialogResult = DialogResult.Cancel;
                    this.Close();
                }
            }
            catch (Exception s)
            {
                DxFW.Alerts.Show(s);
            }
        }

        /// <summary>
        /// Supplies the current user and every server call made by this form.
        /// </summary>
        private __Satty _sattyApp;
        /// <summary>
        /// Holds the organization found by the VAT search or created in FinishClick; null tells
        /// FinishClick it must create one.
        /// </summary>
        private __OrganizationInfo _endUserOrg;



        /// <summary>
        /// Valida los parámetros y comprueba que la licencia ha sido creada en el servidor correctamente.
        /// </summary>
        private async void WizardOnBoardingControl_FinishClick(object sender, CancelEventArgs e)
        {
            try
            {
                // Every check below shows its own message and returns before anything is posted.
                // Close is reached only at the end, so a failed check leaves the form open for
                // correction.
                string app = GetApp();
                if (string.IsNullOrWhiteSpace(app)) return;
                
                string appULID;
                // The app name picks a fixed application ULID. Only the two names loaded in Load
                // are accepted, so any other text typed into the combo stops here.
                if (app == "Docus")
                {
                    appULID = "<DOCUS_APP_ULID>"; // ULID de Docus
                }
                else if (app == "Tree")
                {
                    appULID = "<TREE_APP_ULID>"; // ULID de Tree
                }
                else
                {
                    DevExpress.XtraEditors.XtraMessageBox.Show("Aplicación no reconocida. Por favor, seleccione una aplicación válida.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error);
                    return;
                }

                // Si el usuario actual es super-admin, se usa la API Key de administración
                string tenantApiKey;
                if (_sattyApp.CurrentUser.ProfileCode == "SattyAdmin")
                {
                    tenantApiKey = "<ADMIN_API_KEY>";
                }
                else
                {
                    // Other users resolve their own organization by VAT and request a key for the
                    // chosen app and that organization's ULID. Exceptions from these calls go to
                    // the outer catch.
                    var tenant = await _sattyApp.GetOrganizationFromVatIdAsync(_sattyApp.CurrentUser.VatID);
                    var apiKey = await _sattyApp.GetApiKeyAsync(appULID, tenant.OrganizationULID, "");
                    if (apiKey == null)
                    {
                        DevExpress.XtraEditors.XtraMessageBox.Show($"ApiKey no válida para el tenant {_sattyApp.CurrentUser.Name}", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error);
                        return;
                    }
                    tenantApiKey = apiKey.ApiKey;
                }

                // Covers both branches, including a key object that came back with blank ApiKey
                // text.
                if (string.IsNullOrWhiteSpace(tenantApiKey))
                {
                    DevExpress.XtraEditors.XtraMessageBox.Show("No se pudo obtener la API Key de la aplicación seleccionada. Por favor, revise su conexión y permisos, e intente nuevamente.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error);
                    return;
                }

                // GetBaseSku has already shown its warning, so an empty result just returns.
                string baseSKU = GetBaseSku();
                if (string.IsNullOrWhiteSpace(baseSKU)) return;

                // The user product text, for example "SDocE : Empresas de Docus", goes through the
                // same GetFirstValue call as the base product. For SDoc it stays empty, because
                // CoBaseProduct_SelectedIndexChanged sets no user product for that code.
                string SKU = TxtProduct.Text;
                SKU = VALRITO.Types.Text.GetFirstValue(ref SKU, "[[TabOrSpace]]", StringComparison.CurrentCulture);
                
                // The quantity must be positive. SDoc forces it to 1, and the companies grid sets
                // it to the count of checked rows.
                int quantity = VALRITO.Types.Text.ToInt(TxtQuantity.Text);
                if (quantity <= 0)
                {
                    DevExpress.XtraEditors.XtraMessageBox.Show("Por favor, ingrese una cantidad válida de licencias.", "Cantidad inválida", MessageBoxButtons.OK, MessageBoxIcon.Warning);
                    return;
                }

                // A new organization is created only when no search result is held, whether the
                // search found nothing or was never run. It is created as a child of the current
                // user's organization.
                if (_endUserOrg == null)
                {
                    // Se crea la organización del usuario final
                    var org = new __PostOrganizationRequest()
                    {
                        Name = this.TEndUserName.Text,
                        VatID = this.TEndUserVatID.Text,
                        Email = this.TEndUserEmail.Text,
                        PhoneNumber = this.TEndUserPhoneNumber.Text,
                        ParentOrganizationID = _sattyApp.CurrentUser.OrganizationID,
                        WebSite = this.TEndUserWebSite.Text,
                    };
                    // Must run before the contact post, which needs the OrganizationID returned
                    // here.
                    _endUserOrg = await _sattyApp.PostOrganizationAsync(org);

                    // Se crea el contacto principal de la organización de usuario final.
                    var contactInfo = await _sattyApp.PostContactAsync(new __PostContactRequest()
                    {
                        FirstName = this.TEndUserContactFirstName.Text,
                        LastName = this.TEndUserContactLastName.Text,
                        Email = this.TEndUserEmail.Text,
                        PhoneNumber = this.TEndUserPhoneNumber.Text,
                        OrganizationID = _endUserOrg.OrganizationID
                    });
                    // A failed contact stops here even though the organization was already posted.
                    // _endUserOrg keeps that organization, so pressing Finish again skips the
                    // whole creation block.
                    if (contactInfo == null)
                    {
                        DevExpress.XtraEditors.XtraMessageBox.Show("No se pudo crear el contacto principal de la organización. Por favor, revise los datos ingresados e intente nuevamente.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error);
                        return;
                    }

                    // Se crea el usuario principal de la organización de usuario final.
                    try
                    {
                        // Only Satty administrators create a login user. A failure here is shown
                        // as a notice and does not stop the licence from being created.
                        if (_sattyApp.UserIsSattyAdmin)
                        {
                            var user = await _sattyApp.PostUserAsync(this.TEndUserEmail.Text, contactInfo.FullName, contactInfo.FirstName, "xxx", contactInfo.ContactID);
                        }
                    }
                    catch (Exception ex)
                    {
                        DxFW.Alerts.Show("", $"No se pudo crear el usuario principal de la organización. Puede agregarlo después.\n{ex.Message}");
                    }
                }

                // Si la organización no ha sido creada o recuperada, se muestra un mensaje de error
                // y se sale de la función.
                if (_endUserOrg == null)
                {
                    DevExpress.XtraEditors.XtraMessageBox.Show("No se pudo crear o encontrar la organización. Por favor, revise los datos ingresados e intente nuevamente.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error);
                    return;
                }

                // Create license 
                var lic = await _sattyApp.CreateNewLicenceAsync(_endUserOrg.VatID, app, baseSKU, TxtSqlServerGUID.Text, SKU, quantity, GetVats());
                // A null licence stops before any API key is made. The call above passes the GUID,
                // which stays blank if the SQL page's button was never used, and the comma-joined
                // company VATs from GetVats.
                if (lic == null)
                {
                    DevExpress.XtraEditors.XtraMessageBox.Show("No se pudo crear la licencia. Por favor, revise los datos ingresados e intente nuevamente.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error);
                    return;
                }

                // El USUARIO final necesita una APIKEY para poder comunicarse con el servidor
                var userApiKey = await _sattyApp.CreateApiKeyAsync(tenantApiKey, _sattyApp.CurrentUser.UserULID, app, _endUserOrg);
                // The licence already exists at this point. A non-blank end-user key closes the
                // form with DialogResult.OK; otherwise the form closes after the message without
                // setting a result here.
                if (!string.IsNullOrWhiteSpace(userApiKey))
                {
                    this.DialogResult = DialogResult.OK;
                    this.Close();
                }
                else
                {
                    DevExpress.XtraEditors.XtraMessageBox.Show("Se ha creado la licencia... pero hubo un error creando la APIKEY de acceso al servidor. Pongase en contacto con Fabrikam", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error);
                    this.Close();
                }
            }
            catch (Exception ex)
            {
                DxFW.Alerts.Show(ex);
            }
        }

        /// <summary>
        /// For each checked grid row, reads NIFEMP from DATOSEMP in the database named by that
        /// row's DATABASENAME column, doubling any "]" in the name so it stays inside the bracketed
        /// identifier. Blank values are skipped, so three checked companies where one has no VAT
        /// give "A,B". No selection gives an empty string, and any error also returns one after
        /// showing the exception.
        /// </summary>
        private string GetVats()
        {
            try
            {
                if (this.GridViewCompanies.SelectedRowsCount > 0)
                {
                    var vats = new List<string>();
                    for (int i = 0; i < this.GridViewCompanies.SelectedRowsCount; i++)
                    {
                        var row = this.GridViewCompanies.GetSelectedRows()[i];
                        var dbname = this.GridViewCompanies.GetRowCellValue(row, "DATABASENAME")?.ToString();
                        var sql = $"SELECT NIFEMP FROM [{dbname?.Replace("]", "]]")}]..DATOSEMP";
                        var vat = _db.GetQueryValue_s(sql);
                        if (!string.IsNullOrWhiteSpace(vat)) vats.Add(vat);
                    }
                    return string.Join(",", vats);
                }
                return string.Empty;
            }
            catch (Exception ex)
            {
                DxFW.Alerts.Show(ex);
                return string.Empty;
            }
        }

        /// <summary>
        /// Computes the instance's GUID from the four connection fields and, through the out
        /// parameter, replaces _db with the connection used for the company list. The grid is
        /// emptied because its rows came from the previous connection, and it is refilled only when
        /// the app combo changes.
        /// </summary>
        private void SimpleButtonGetSqlServerGuid_Click(object sender, EventArgs e)
        {
            try
            {
                TxtSqlServerGUID.Text = __Satty.GetSqlServerGuid(TxtSqlInstance.Text, TxtSqlDatabase.Text, TxtSqlUser.Text, TxtSqlPassword.Text, out _db);

                this.GridControlCompanies.DataSource = null;
            }
            catch (Exception ex)
            {
                DxFW.Alerts.Show(ex);
            }
        }

        private void CoApp_SelectedIndexChanged(object sender, EventArgs e)
        {
            try
            {
                // The companies grid appears only for Docus once a GUID is present. The SQL page
                // comes before the product page, so the GUID is normally set before the app is
                // picked.
                this.GroupControlCompanies.Visible = AppIsDocus && !string.IsNullOrWhiteSpace(TxtSqlServerGUID.Text);

                GridControlCompanies.DataSource = null;
                if (this.GroupControlCompanies.Visible)
                {
                    // DATABASENAME is the column GetVats reads from each checked row; DESCRIPCION
                    // is shown to help the user choose.
                    string sql = "SELECT DESCRIPCION,DATABASENAME FROM EMPRESAS";
                    var ds = _db.GetDataTable(sql, "Table", VALRITO.Data.DataTableMethods.Gdi, System.Data.CommandBehavior.CloseConnection);
                    GridControlCompanies.DataSource = ds;
                }

                // En función del CoApp, alimentamos el CoBaseProduct
                string[] prods;
                // The Docus codes are bare, while each Tree entry carries a description after its
                // code. GetFirstValue has to reduce these entries to the codes matched in
                // CoBaseProduct_SelectedIndexChanged.
                if (AppIsDocus)
                {
                    prods = new string[] {
                        "SDoc", "SDoc+"
                    };
                }
                else
                {
                    prods = new string[] {
                        "STreeB  : Suscripción trimestral TREE PRO",
                        "STree+B : Suscripción trimestral TREE PLUS",
                        "MTreeB  : Mantenimiento anual TREE PRO",
                        "MTree+B : Mantenimiento anual TREE PLUS"
                    };
                }
                // The list is cleared first so that switching apps replaces the previous app's
                // base products instead of appending to them.
                this.CoBaseProduct.Properties.Items.Clear();
                this.CoBaseProduct.Properties.Items.AddRange(prods);
            }
            catch (Exception ex)
            {
                DxFW.Alerts.Show(ex);
            }
        }

        private void GridControlCompanies_Click(object sender, EventArgs e)
        {
        }

        /// <summary>
        /// Keeps the licence count equal to the number of checked companies. Unchecking every row
        /// gives 0, which FinishClick rejects as an invalid quantity.
        /// </summary>
        private void GridViewCompanies_SelectionChanged(object sender, DevExpress.Data.SelectionChangedEventArgs e)
        {
            try
            {
                var count = this.GridViewCompanies.GetSelectedRows().Length;
                this.TxtQuantity.Text = count.ToString();
            }
            catch (Exception ex)
            {
                DxFW.Alerts.Show(ex);
            }
        }

        /// <summary>
        /// Each change first shows and enables the quantity field and clears the user product. The
        /// switch then sets the user product that belongs to the chosen base code. SDoc instead
        /// fixes the quantity at 1 and disables editing. A code that matches no case leaves the
        /// product empty, and FinishClick sends an empty SKU.
        /// </summary>
        private void CoBaseProduct_SelectedIndexChanged(object sender, EventArgs e)
        {
            try
            {
                string basesku = this.CoBaseProduct.EditValue?.ToString();
                basesku = VALRITO.Types.Text.GetFirstValue(ref basesku, "[[TabOrSpace]]", StringComparison.CurrentCulture);

                this.LQuantity.Visible = true;
                this.TxtQuantity.Enabled = true;
                this.TxtQuantity.Visible = true;
                this.TxtProduct.Text = string.Empty;
                switch (basesku)
                {
                    case "SDoc": 
                        this.TxtQuantity.Text = "1";
                        this.TxtQuantity.Enabled = false;
                        break;
                    case "SDoc+": 
                        this.TxtProduct.Text = "SDocE : Empresas de Docus"; 
                        break;
                    case "STreeB": 
                        this.TxtProduct.Text = "STreeU : Usuarios de TREE PRO"; 
                        break;
                    case "STree+B": 
                        this.TxtProduct.Text = "STree+U : Usuarios de TREE PLUS"; 
                        break;
                    case "MTreeB": 
                        this.TxtProduct.Text = "MTreeU : Usuarios de Mantenimiento TREE PRO"; 
                        break;
                    case "MTree+B": 
                        this.TxtProduct.Text = "MTree+U : Usuarios de Mantenimiento TREE PLUS"; 
                        break;
                }
            }
            catch (Exception ex)
            {
                DxFW.Alerts.Show(ex);
            }
        }

        /// <summary>
        /// The contract page can be left only with the acceptance box ticked; otherwise e.Valid is
        /// false and a warning explains why.
        /// </summary>
        private void WizardPageContract_PageValidating(object sender, DevExpress.XtraWizard.WizardPageValidatingEventArgs e)
        {
            try
            {
                if (CheckEditHeLeido.Checked)
                    e.Valid = true;
                else
                {
                    e.Valid = false;
                    DevExpress.XtraEditors.XtraMessageBox.Show("Debe confirmar que ha leído y entendido los términos y condiciones para continuar.", "Confirmación requerida", MessageBoxButtons.OK, MessageBoxIcon.Warning);
                }
            }
            catch (Exception s)
            {
                DxFW.Alerts.Show(s);
            }
        }

        /// <summary>
        /// Returns the combo text or, after a warning, an empty string that callers treat as a
        /// signal to stop.
        /// </summary>
        private string GetApp()
        {
            string app = this.CoApp.EditValue?.ToString();
            if(string.IsNullOrWhiteSpace(app))
            {
                DevExpress.XtraEditors.XtraMessageBox.Show("Por favor, seleccione una aplicación.", "Aplicación requerida", MessageBoxButtons.OK, MessageBoxIcon.Warning);
                return string.Empty;
            }
            return app;
        }

        /// <summary>
        /// Applies the same pattern to the base product, reduced to its leading code so it matches
        /// the bare codes used by the licence call and by the product switch.
        /// </summary>
        private string GetBaseSku()
        {
            string basesku = CoBaseProduct.EditValue?.ToString();
            basesku = VALRITO.Types.Text.GetFirstValue(ref basesku, "[[TabOrSpace]]", StringComparison.CurrentCulture);

            if(string.IsNullOrWhiteSpace(basesku))
            {
                DevExpress.XtraEditors.XtraMessageBox.Show("Por favor, seleccione un producto base.", "Producto requerido", MessageBoxButtons.OK, MessageBoxIcon.Warning); return string.Empty;
            }

            return basesku;
        }

        /// <summary>
        /// Runs the app and base-product checks on leaving the product page, so their warnings
        /// appear before the contract page. FinishClick repeats both checks.
        /// </summary>
        private void WizardPageProduct_PageValidating(object sender, DevExpress.XtraWizard.WizardPageValidatingEventArgs e)
        {
            try
            {
                string app = GetApp();
                if (string.IsNullOrWhiteSpace(app)) { return; }

                string basesku = GetBaseSku();
                if (string.IsNullOrWhiteSpace(basesku)) { return; }
            }
            catch (Exception s)
            {
                DxFW.Alerts.Show(s);
            }
        }

    }
}

using Satty.Properties;
using VALRITO;
using VALRITO.App;
using VALRITO.Data;
using VALRITO.Satty;
using VALRITO.Satty.Models;
using VALRITO.Setup;
using System;
using System.Threading.Tasks;
using System.Windows.Forms;
using DxFW;
using Dialogs = DxFW.Dialogs;

namespace Satty
{
    /// <summary>
    /// Wraps __SattyClient for this application. Most calls pass CurrentUser.UserULID, so they need
    /// a successful ShowChangeUserFormAsync first; GetApiKeyAsync, CreateApiKeyAsync and
    /// GetLicenceDetailsAsync do not use CurrentUser. Profile checks compare ProfileCode with the
    /// SattyProfiles names, so a user with any other code has no profile.
    /// </summary>
    public class __Satty : __SetupApp
    {
        #region ATRIBUTOS
        /// <summary>
        /// nombre de la aplicación según SATTY
        /// </summary>
        public const string SATTY_APP_CODE = "Satty";
        private __SattyClient _sattyClient;
        /// <summary>
        /// Null until a login succeeds; cleared again at the start of every login attempt.
        /// </summary>
        private __UserModel _currentUser;
        private string _environment;
        #endregion

        #region PROPIEDADES
        /// <summary>
        /// Cliente SATTY para operaciones de autenticación y gestión de usuarios/organizaciones
        /// </summary>
        public __SattyClient SattyClient => _sattyClient;
        /// <summary>
        /// Información del usuario actual retornada por Satty cuando se llama ShowChangeUserFormAsync
        /// </summary>
        public __UserModel CurrentUser => _currentUser;
        /// <summary>
        /// Retorna true si el usuario es de profile SattyAdmin
        /// </summary>
        public bool UserIsSattyAdmin => CurrentUser?.ProfileCode == __SattyClient.SattyProfiles.SattyAdmin.ToString();
        /// <summary>
        /// Retorna true si el usuario es de profile TenantAdmin
        /// </summary>
        public bool UserIsTenantAdmin => CurrentUser?.ProfileCode == __SattyClient.SattyProfiles.TenantAdmin.ToString();
        /// <summary>
        /// Retorna true si el usuario es de profile EndUser
        /// </summary>
        public bool UserIsEndUser => CurrentUser?.ProfileCode == __SattyClient.SattyProfiles.EndUser.ToString();
        /// <summary>
        /// Retorna true si el usuario tiene algún profile
        /// </summary>
        public bool UserHasProfile => UserIsEndUser || UserIsTenantAdmin || UserIsSattyAdmin;
        /// <summary>
        /// Retorna true si el usuario es tenant o satty
        /// </summary>
        public bool UserIsAnyAdmin => UserIsSattyAdmin || UserIsTenantAdmin;
        #endregion
        /// <summary>
        /// Inicializa una nueva instancia de la clase <see cref="__Satty"/> leyendo el entorno de la configuración ("production" por defecto) y creando el cliente SATTY.
        /// </summary>
        public __Satty() : base(SATTY_APP_CODE)
        {
            // A missing or empty Environment setting means production. The client is only built
            // here, so the environment is fixed for the life of this instance.
            _environment = AppSetup.GetValue("Environment", true, "");
            if (string.IsNullOrEmpty(_environment))
                _environment = "production";
            _sattyClient = new __SattyClient(_environment);
        }
        /// <summary>
        /// Obtiene la información de equipo del proyecto Satty
        /// </summary>
        public async Task<string> GetTeamAsync() => await _sattyClient.GetTeamAsync();
        /// <summary>
        /// Obtiene el entorno actual de Satty
        /// </summary>
        public string GetEnvironment() => _sattyClient.Environment;
        /// <summary>
        /// Obtiene el nombre del server de Satty utilizando el cliente de Satty configurado
        /// </summary>
        public async Task<string> GetServerNameAsync() => await _sattyClient.GetServerNameAsync();
        /// <summary>
        /// Obtiene la fecha y hora del servidor Satty utilizando el cliente de Satty configurado
        /// </summary>
        public async Task<DateTimeOffset> GetServerDateAsync() => await _sattyClient.GetServerDateAsync();
        /// <summary>
        /// Muestra la ayuda de la aplicación, específicamente la ayuda de línea de comandos
        /// </summary>
        protected override bool ShowHelp()
        {
            const string HelpCommand = "Satty.exe /help";
            Alerts.Show(SATTY_APP_CODE, HelpCommand);
            return true;
        }

        #region  Contact endpoints
        /// <summary>
        /// Obtiene la información de contacto asociada a un correo electrónico específico, si existe.
        /// </summary>
        /// <param name="email">Correo electrónico del usuario</param>
        public async Task<__ContactInfo?> GetContactFromEmailAsync(string email) => await _sattyClient.GetContactFromEmailAsync(CurrentUser.UserULID, email);
        /// <summary>
        /// Crea un nuevo contacto ingresando los parámetros, nótese que OrganizationId debe ser un id existente, obligatorio OrgLocationID, addressID son opcionales
        /// </summary>
        public async Task<__ContactInfo> PostContactAsync(string firstName, string lastName, string jobTitle, string email, string phoneNumber, string secondaryPhoneNumber, long organizationId, long? orgLocationID, int? addressID, string notes)
        {
            __PostContactRequest contactRequest = new __PostContactRequest
            {
                FirstName = firstName,
                LastName = lastName,
                JobTitle = jobTitle,
                Email = email,
                PhoneNumber = phoneNumber,
                SecondaryPhoneNumber = secondaryPhoneNumber,
                OrganizationID = organizationId,
                OrgLocationID = orgLocationID,
                AddressID = addressID,
                Notes = notes
            };
            return await _sattyClient.PostContactAsync(CurrentUser.UserULID, contactRequest);
        }
        /// <summary>
        /// Crea un nuevo contacto ingresando dentro de la estructura __PostContactRequest, nótese que OrganizationId debe ser un id existente, obligatorio OrgLocationID, addressID son opcionales
        /// </summary>
        public async Task<__ContactInfo> PostContactAsync(__PostContactRequest contact) => await _sattyClient.PostContactAsync(CurrentUser.UserULID, contact);
        /// <summary>
        /// Determina si es valido crear el usuario o si existe un usuario en el mismo o en otro tenant.
        /// </summary>
        public async Task<__CanCreateUserResponse> GetCanCreateUserAsync(string email, string name, string nickName, long contactID) => await _sattyClient.GetCanCreateUserAsync(CurrentUser.UserULID, email, name, nickName, contactID);
        /// <summary>
        /// Devuelve la información del usuario actual en formato JSON para ser mostrado en consola o en el log
        /// </summary>
        public string GetUserInfoString()
        {
            try
            {
                // With no user signed in, the catch below shows the alert and returns its message
                // as the text, so callers get a string instead of an exception.
                if (CurrentUser == null)
                    throw new Exception("No hay usuario autenticado");
                // Dates use the current culture's general format, so the text differs between
                // machines with different regional settings.
                string RetVal =
                    "Usuario: " + CurrentUser?.Name +
                    "\nEmail: " + CurrentUser?.Email +
                    "\nAlias: " + CurrentUser?.NickName +
                    "\nPerfil: " + CurrentUser?.ProfileCode +
                    "\nOganización: " + CurrentUser?.VatID + " " + CurrentUser?.OrgName + "\n" +
                    string.Format("Fecha creación: {0:G}\n", CurrentUser?.CreatedAt);
                // Organization and contact IDs are added only for SattyAdmin users.
                if (CurrentUser.ProfileCode == __SattyClient.SattyProfiles.SattyAdmin.ToString())
                {
                    RetVal +=
                        string.Format("Id organización: {0}\n", CurrentUser?.OrganizationID) +
                        string.Format("Id contacto: {0}\n", CurrentUser?.ContactID);
                }
                return RetVal;
            }
            catch (Exception ex)
            {
                Alerts.Show(ex);
                return ex.Message;
            }
        }

        #endregion

        #region User endpoints
        /// <summary>
        /// Obtiene toda la lista de usuarios que el usuario actual tiene autorizados a ver según su profile
        /// </summary>
        public async Task<System.Collections.Generic.IReadOnlyList<__UserModel>> GetUsersAsync() => await _sattyClient.GetUsersAsync(CurrentUser.UserULID);
        /// <summary>
        /// A blank newPassword opens a masked prompt; a blank or cancelled prompt throws before any
        /// request is sent. Success and failure are both shown in an alert, so callers need not
        /// report them again.
        /// </summary>
        public async Task<bool> ResetPasswordAsync(int userID, string userULID, string newPassword)
        {
            if (string.IsNullOrWhiteSpace(newPassword))
                newPassword = Dialogs.Helper.ShowInputBox("Nueva contraseña","Ingrese la nueva contraseña", SATTY_APP_CODE, "", false, Dialogs.InputDialogType.MaskedPassword);
            if (string.IsNullOrWhiteSpace(newPassword)) 
                throw new Exception("Operación de cambio de contraseña cancelada");
            bool RetVal = await _sattyClient.ResetPasswordAsync(CurrentUser.UserULID, userID, userULID, newPassword);
            if (RetVal)
                Alerts.Show("", "Contraseña restablecida con éxito");
            else
                Alerts.Show("", "Error al restablecer la contraseña");
            return RetVal;
        }
        /// <summary>
        /// Like the other user actions here, the outcome is shown in an alert and the client's
        /// result is returned unchanged.
        /// </summary>
        public async Task<bool> ActivateUserAsync(int userID, string userULID)
        {
            bool RetVal = await _sattyClient.PutActivateUserAsync(CurrentUser.UserULID, userID, userULID);
            if (RetVal)
                Alerts.Show("", "Usuario activado con éxito");
            else
                Alerts.Show("", "Error al activar el usuario");
            return RetVal;
        }
        public async Task<bool> CancelUserAsync(int userID, string userULID)
        {
            bool RetVal = await _sattyClient.PutCancelUserAsync(CurrentUser.UserULID, userID, userULID);
            if (RetVal)
                Alerts.Show("", "Usuario cancelado con éxito");
            else
                Alerts.Show("", "Error al cancelar el usuario");
            return RetVal;
        }
        public async Task<__UserModel> PutUserAsync(int userID, string userULID, string email, string name, string nickName, long contactId)
        {
            __UserModel RetVal = await _sattyClient.PutUserAsync(CurrentUser.UserULID, userID, userULID, email, name, nickName, contactId);
            // A null result from the client is treated as failure.
            if (RetVal !=  null)
                Alerts.Show("", "Usuario actualizado con éxito");
            else
                Alerts.Show("", "Error actualizando usuario");
            return RetVal;
        }
        public async Task<bool> DeleteUserAsync(int userID, string userULID)
        {
            bool RetVal = await _sattyClient.DeleteUserAsync(CurrentUser.UserULID, userID, userULID);
            if (RetVal)
                Alerts.Show("", "Usuario eliminado con éxito");
            else
                Alerts.Show("", "Error eliminando usuario");
            return RetVal;
        }
        /// <summary>
        /// Shows no alert, unlike the other user actions; the caller reports the outcome.
        /// </summary>
        public async Task<__UserModel?> PostUserAsync(string email, string name, string nickName, string password, long contactId) => await _sattyClient.PostUserAsync(CurrentUser.UserULID, email, name, nickName, password, contactId);
        public virtual async Task<bool> ShowChangeUserFormAsync()
        {
            try
            {
                // Clearing first means a cancelled or failed login leaves nobody signed in, and
                // the calls that need CurrentUser cannot run until a later login succeeds.
                _currentUser = null;
                var f = new Dialogs.FrmSimpleLogin("", "", "SATTY", null, false);
                if (f.ShowDialog() == DialogResult.OK)
                {
                    string UserName = f.User;
                    string Password = f.Password;
                    _currentUser = await _sattyClient.GetUserInfoAsync(UserName, Password);
                }
                // True only when the service returned user info for the entered credentials.
                return _currentUser != null;
            }
            catch (Exception ex)
            {
                // On error the result comes from Alerts.Show, not from whether a user was loaded.
                return Alerts.Show(ex);
            }
        }
        #endregion

        #region ApiKey endpoints
        /// <summary>
        /// Consulta la APIKEY correspondiene a la tupla indicada por parámetro
        /// </summary>
        public async Task<__ApiKey?> GetApiKeyAsync(string appUlid, string organizationUlid, string userUlid = "", System.Threading.CancellationToken cancellationToken = default) => await _sattyClient.GetApiKeyAsync(appUlid, organizationUlid, userUlid, cancellationToken);
        /// <summary>
        /// Takes the tenant key and user ULID as arguments instead of reading CurrentUser, so it
        /// can run without a signed-in user.
        /// </summary>
        public async Task<string> CreateApiKeyAsync(string tenantApiKey, string userULID, string app, __OrganizationInfo endUser) => await _sattyClient.CreateApiKeyAsync(tenantApiKey, userULID, app, endUser);
        #endregion
        #region licence endpoints
        /// <summary>
        /// Obtiene información de organización según el vatId especificado.
        /// </summary>
        public async Task<__OrganizationInfo?> GetOrganizationFromVatIdAsync(string vatID) => await _sattyClient.GetOrganizationFromVatIdAsync(CurrentUser.UserULID, vatID);

        /// <summary>
        /// Crea una nueva organización en SATTY con los datos proporcionados
        /// </summary>
        public async Task<__OrganizationInfo?> PostOrganizationAsync(__PostOrganizationRequest payload, System.Threading.CancellationToken cancellationToken = default) => await _sattyClient.PostOrganizationAsync(CurrentUser.UserULID, payload, cancellationToken);
        /// <summary>
        /// Obtiene las licencias del usuario actual según su organización y profile
        /// </summary>
        public async Task<System.Collections.Generic.IReadOnlyList<__LicenceInfo>> GetMyLicencesAsync() => await _sattyClient.GetMyLicencesAsync(CurrentUser.UserULID);
        /// <summary>
        /// Obtiene las licencias de los usuarios finales según el profile del usuario actual.
        /// </summary>
        public async Task<System.Collections.Generic.IReadOnlyList<__LicenceInfo>> GetEndUsersLicencesAsync() => await _sattyClient.GetEndUsersLicencesAsync(CurrentUser.UserULID);
        /// <summary>
        /// Obtiene los detalles de una licencia específica según su ULID
        /// </summary>
        public async Task<System.Collections.Generic.IReadOnlyList<__LicenceDetailDto>> GetLicenceDetailsAsync(string licenceULID) => await _sattyClient.GetLicenceDetailsAsync(licenceULID);
        /// <summary>
        /// Crea una licencia en SATTY con los datos especificados
        /// </summary>
        public async Task<__LicenceInfo?> PostLicenceAsync(string organizationUlidOrOrganizationVatId, string endUserOrgUlidOrEndUserOrgVatId, string appUlidOrName) => await _sattyClient.PostLicenceAsync(CurrentUser.UserULID, organizationUlidOrOrganizationVatId, endUserOrgUlidOrEndUserOrgVatId, appUlidOrName);
        /// <summary>
        /// Crea el detalle de una licencie en SATTY con los datos proporcionados
        /// </summary>
        public async Task<__LicenceDetailDto?> PostLicenceDetailAsync(__PostLicenceDetailRequestDto request) => await _sattyClient.PostLicenceDetailAsync(CurrentUser.UserULID, request);
        /// <summary>
        /// Crea una licencia ingresando los parámetros especificados
        /// </summary>
        public async Task<__LicenceInfo?> CreateNewLicenceAsync(string endUserOrgUlidOrEndUserOrgVatId,
                                                                string appUlidOrName,
                                                               string baseProductSKU,
                                                               string sqlServerGUID,
                                                               string productSKU,
                                                               int quantity,
                                                               string endUserVats)
        {

            //Obtener el VAT ID de la organización del usuario actual
            string myOrgVatID = CurrentUser.VatID;
            //Si es usuario sattyAdmin, pedir el vat id de la organización a asociar la licencia
            if (CurrentUser.ProfileCode == "SattyAdmin")
            {
                // Only SattyAdmin chooses the tenant, with the prompt prefilled with its own
                // VatID; every other profile always licences under its own organization's VatID.
                myOrgVatID = Dialogs.Helper.ShowInputBox("TENANT","Ingrese el VAT ID del tenant de la nueva licencia", __Satty.SATTY_APP_CODE, myOrgVatID);
            }
            // An empty VatID, including one from a cancelled prompt, stops here before anything is
            // created on the server.
            if (string.IsNullOrWhiteSpace(myOrgVatID))
            {
                throw new Exception("No se pudo obtener la información de la organización del usuario actual");
            }
            //Si appUlidOrName no está indicado, mostrar pedirlo al usuario vía input box, por defecto, "Docus"
            if (string.IsNullOrWhiteSpace(appUlidOrName))
            {
                // The prompt offers Docus and Tree and is prefilled with Docus.
                appUlidOrName = Dialogs.Helper.ShowInputBox("Aplicación", "Indique el nombre de la app:\nDocus\nTree", __Satty.SATTY_APP_CODE, "Docus");
            }
            if (string.IsNullOrWhiteSpace(appUlidOrName))
            {
                throw new Exception("No se pudo obtener la información de la app");
            }

            // Three calls follow in order: the licence, a base line, then a per-seat line. Nothing
            // here undoes an earlier call, so if a detail line fails, the licence returned by this
            // call is not removed here and the exception reaches the caller.
            __LicenceInfo organizationLicence = await _sattyClient.PostLicenceAsync(CurrentUser.UserULID, myOrgVatID, endUserOrgUlidOrEndUserOrgVatId, appUlidOrName); ;
            if (organizationLicence == null)
            {
                throw new Exception("No se pudo crear la licencia");
            }
            // Base line: always QtyIncrement 1, with the SQL Server GUID as product detail,
            // recording the database server this licence is for.
            var licenceDetailRequestBase = new __PostLicenceDetailRequestDto
            {
                LicenceID = organizationLicence.LicenceID,            // o licenceULID
                LicenceULID = organizationLicence.LicenceULID,
                QtyIncrement = 1,
                ProductUlidOrSKU = baseProductSKU,
                ProductDetail = sqlServerGUID,
                Notes = $"BASE\nUsuario final: {endUserOrgUlidOrEndUserOrgVatId} {organizationLicence.EndUserName}\nAlias: {organizationLicence.EndUserNickName}\nGUID Servidor Sql: {sqlServerGUID}"
            };
            // Goes through the wrapper, so this step also needs CurrentUser.
            __LicenceDetailDto licenceDetail = await PostLicenceDetailAsync(licenceDetailRequestBase);
            if (licenceDetail == null)
            {
                throw new Exception($"No se pudo crear el detalle de la licencia BASE {baseProductSKU}");
            }
            // Per-seat line: QtyIncrement is the caller's quantity and ProductDetail holds
            // endUserVats; for example, quantity 5 gives a line of 5 next to the base line of 1.
            // The activation date in Notes is the licence's CreatedAt in full date, short time
            // format.
            var licenceDetailRequest = new __PostLicenceDetailRequestDto
            {
                LicenceID = organizationLicence.LicenceID,            // o licenceULID
                LicenceULID = organizationLicence.LicenceULID,
                QtyIncrement = quantity,
                ProductUlidOrSKU = productSKU,
                ProductDetail = endUserVats,
                Notes = $"LICENCIAS: {quantity}\nFecha activación {organizationLicence.CreatedAt:f}"
            };
            licenceDetail = await PostLicenceDetailAsync(licenceDetailRequest);
            if (licenceDetail == null)
            {
                throw new Exception($"No se pudo crear el detalle de la licencia {productSKU}");
            }
            return organizationLicence;
        }
        #endregion

        #region Sql Server
        /// <summary>
        /// The connection object is handed back through db so the caller can keep using it or
        /// dispose it.
        /// </summary>
        public static string GetSqlServerGuid(string instance, string database, string sqlUser, string sqlPassword, out IDb? db)
        {
            var connectionString = VALRITO.Data.Db.GetConnectionString(DbConnectorSqlServer.SqlServerCnn.DbType, instance, database, sqlUser, sqlPassword);
            db = new DbConnectorSqlServer.SqlServerCnn(connectionString);
            return db.SqlServer_ServiceBrokerGuid();
        }
        #endregion
    }
}

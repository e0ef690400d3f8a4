/*
 * Wraps a licensing service client for one application. It validates a licence key, records that
 * the application was used, checks whether the running version may still be used, and fetches an
 * API key. Instances come only from CreateAsync, which validates the licence and, when that
 * succeeds, registers usage for the licence's end-user organization. The licence and version info
 * are cached in fields exposed by the public properties, and the later methods rely on the client
 * and licence set up at creation. Most errors are shown in message boxes and mapped to null or
 * false, but SetAppLicenceAsync throws.
 */
using __SysInfo = VALRITO.Sys.Info;
using System;
using System.Threading.Tasks;
using System.Windows.Forms;
using static System.Net.Mime.MediaTypeNames;

namespace DxFW.Utils;

public class __SattyLicence
{
    /// <summary>
    /// Created once in the constructor for the chosen environment and reused by every remote call.
    /// </summary>
    private VALRITO.Satty.__SattyClient _sattyClient;
    private VALRITO.Satty.Models.__AppVersionInfo _appVersionInfo;
    /// <summary>
    /// Stays null until SetAppLicenceAsync accepts a licence, and is reset to null at the start of
    /// each such call.
    /// </summary>
    private VALRITO.Satty.__AppLicence _appLicence;

    public string AppCode { get; }
    public string AppULID { get; }
    public VALRITO.Satty.__SattyClient SattyClient => _sattyClient;
    public VALRITO.Satty.Models.__AppVersionInfo AppVersionInfo => _appVersionInfo;
    public VALRITO.Satty.__AppLicence AppLicence => _appLicence;
    public string ProductVersion => __SysInfo.Application.Version.ProductVersion;
    public string MachineName => __SysInfo.MachineName;

    /// <summary>
    /// Private, so instances come only from CreateAsync. The environment, which defaults to
    /// "production", is passed to the client unchanged.
    /// </summary>
    private __SattyLicence(string appCode, string appULID, string environment = "production")
    {
        AppCode = appCode;
        AppULID = appULID;
        _sattyClient = new VALRITO.Satty.__SattyClient(environment, null);
    }

    // Método estático factoría para creación asíncrona
    public static async Task<__SattyLicence> CreateAsync(
        string appCode,
        string appULID,
        string licenceULID,
        string environment = "production")
    {
        // A blank licence key makes SetAppLicenceAsync return false. No usage is then registered,
        // and an instance with a null AppLicence is still returned. An unverifiable or invalid
        // licence throws instead, and the catch shows the error and returns null.
        try
        {
            var instance = new __SattyLicence(appCode, appULID, environment);

            if (await instance?.SetAppLicenceAsync(licenceULID))
            {
                // The organization id is null when the licence has no end-user organization.
                // RegisterAppUsageAsync handles its own errors, so a failed registration does not
                // make creation fail.
                await instance.RegisterAppUsageAsync(instance.AppLicence?.EndUserOrg?.OrganizationULID);
            }



            return instance;
        }
        catch (Exception ex)
        {
            string msgError = $"Error creando licencia para {appCode}: {ex.Message}";
            MessageBox.Show(msgError, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error);
            return null;
        }
    }

    /// <summary>
    /// Fetches only when nothing is cached or the cached licence has a different key. Otherwise it
    /// returns the cached object.
    /// </summary>
    private async Task<VALRITO.Satty.__AppLicence> GetAppLicenceAsync(string licenceULID)
    {
        // si no tenemos en memoria la licencia o es otra licencia diferente,
        if ((_appLicence == null) || (_appLicence.LicenceULID != licenceULID))
            _appLicence = await VALRITO.Satty.__AppLicence.CreateAsync(licenceULID, AppULID);

        return _appLicence;
    }

    public async Task<bool> SetAppLicenceAsync( string licenceULID)
    {
        // Clearing the cache first makes GetAppLicenceAsync always fetch anew. It also leaves
        // AppLicence null if either check below throws.
        _appLicence = null;
        if(string.IsNullOrWhiteSpace(licenceULID))
            return false;

        var appLicence = await GetAppLicenceAsync(licenceULID);
        if (appLicence == null)
            throw new Exception($"No se pudo comprobar la licencia {licenceULID} para {AppCode}");
        
        // AppLicence already refers to the object just fetched, because GetAppLicenceAsync stored
        // it in _appLicence.
        if (!AppLicence.IsValid)
            throw new Exception($"La licencia {licenceULID} para {AppCode} no es válida");

        _appLicence = appLicence;
        return true;

    }

    /// <summary>
    /// Any failure is shown to the user and reported as false rather than thrown.
    /// </summary>
    private async Task<bool> RegisterAppUsageAsync(string orgULID)
    {
        try
        {
            await _sattyClient.RegisterAppUsageAsync(AppULID, orgULID, ProductVersion);
            return true;
        }
        catch (Exception ex)
        {
            string msgError = $"Error registrando uso de {AppCode} {ProductVersion}: {ex.Message}";
            MessageBox.Show(msgError, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error);
            return false;
        }
    }

    // Métodos adicionales que usan las propiedades
    public async Task<bool> CheckAppVersionInfo()
    {
        // The version is read once, so the same string goes to the service and into every message.
        string strVersion = this.ProductVersion;
        try
        {
            this._appVersionInfo = await this._sattyClient.GetVersionInfoAsync(this.AppULID, strVersion);
            if (this._appVersionInfo == null)
            {
                MessageBox.Show($"No se pudo obtener información de versión para {AppCode} {strVersion}", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error);
                return false;
            }

            // Alert and start messages are shown, in that order, whenever present. They appear
            // before the date check, so users see them even when the version is then rejected.
            if (!string.IsNullOrWhiteSpace(this._appVersionInfo.AlertMsg))
                MessageBox.Show(this._appVersionInfo.AlertMsg, "Alerta", MessageBoxButtons.OK, MessageBoxIcon.Warning);

            if (!string.IsNullOrWhiteSpace(this._appVersionInfo.StartMsg))
                MessageBox.Show(this._appVersionInfo.StartMsg, "Información", MessageBoxButtons.OK, MessageBoxIcon.Information);
                                
            string strMsgError = null;
            // A version that is not valid for the current local date shows the reason and ends the
            // process with exit code 0. The return true below is therefore reached only for a
            // valid version.
            if (!this._appVersionInfo.IsValidForDate(DateTime.Now, out strMsgError))
            {
                MessageBox.Show(strMsgError, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error);
                Environment.Exit(0);
            }

            return true;
        }
        catch (Exception e)
        {
            string exMsg = $"Error obteniendo info de versión para {AppCode} {strVersion}: {e.Message}";
            MessageBox.Show(exMsg, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error);
            return false;
        }
    }

    public async Task<string> GetPdf2JsonApiKey()
    {
        try
        {
            // With no licence loaded, the organization id passed is null. A null service result is
            // reported and mapped to null, and so is any exception.
            var apiKeyAPi = await _sattyClient.GetApiKeyAsync(AppULID, AppLicence?.EndUserOrg.OrganizationULID, "");
            if (apiKeyAPi == null)
            {
                MessageBox.Show($"No se pudo obtener API Key para Pdf2Json en {AppCode}", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error);
                return null;
            }

            return apiKeyAPi.ApiKey;
        }
        catch (Exception e)
        {
            string exMsg = $"Error obteniendo API Key para Pdf2Json: {e.Message}";
            MessageBox.Show(exMsg, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error);
            return null;
        }

    }
}

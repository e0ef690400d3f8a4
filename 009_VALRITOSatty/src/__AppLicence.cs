/*
 * Validates a licence against an application and keeps what it fetches as read-only state. The
 * static factory builds the instance and runs the check before returning it, so a caller gets
 * either a checked instance or an exception. The check first fetches the app, then the licence,
 * and rejects a licence that belongs to another app ULID. It then walks the licence details to
 * find one whose product belongs to the same numeric app id, and stores that detail's
 * ProductDetail as the licensed SQL Server GUID.
 */
using VALRITO.Satty.Models;
using System;
using System.Collections.Generic;
using System.Threading.Tasks;

namespace VALRITO.Satty
{
    public class __AppLicence
    {
        private __SattyClient _client;

        private string _licenceULID;
        private string _appULID;
        private __LicenceInfo _licenceInfo;
        private __OrganizationInfo _tenantOrg;
        private __OrganizationInfo _endUserOrg;
        private IReadOnlyList<__LicenceDetailDto> _licenceDetails;

        private string _sqlServerGuidLicenced;

        public __SattyClient SattyClient => _client;
        public string LicenceULID => _licenceULID;  
        public string AppULID => _appULID;
        public __LicenceInfo LicenceInfo => _licenceInfo;
        public __OrganizationInfo TenantOrg => _tenantOrg;
        public __OrganizationInfo EndUserOrg => _endUserOrg;
        public IReadOnlyList<__LicenceDetailDto> LicenceDetails => _licenceDetails;
        public string SqlServerGuidLicenced => _sqlServerGuidLicenced;

        private __LicensedProductModel _licencedProduct;
        public __LicensedProductModel LicencedProduct => _licencedProduct;

        private __AppModel _appModel;
        public __AppModel AppModel => _appModel;
        
        private bool _isValid = false;
        public bool IsValid => _isValid;

        /// <summary>
        /// Private, so callers outside the class must go through CreateAsync, which runs the check
        /// before returning the instance.
        /// </summary>
        private __AppLicence(string licenceULID, string appULID, string environment = "production")
        {
            _licenceULID = licenceULID;
            _appULID = appULID;

            _client = new __SattyClient(environment, null);
        }

        public static async Task<__AppLicence> CreateAsync(string licenceULID, string appULID, string environment = "production")
        {
            var instancia = new __AppLicence(licenceULID, appULID, environment);

            await instancia.CheckLicence();

            return instancia;
        }

        public async Task<bool> CheckLicence()
        {
            // Reset first so that if a repeated call throws, an earlier true is not left in place.
            _isValid = false;

            _appModel = await _client.GetAppModelAsync(_appULID);                
            if (_appModel == null) { 
                throw new Exception("App no encontrada " + _appULID);
            }

            _licenceInfo = await _client.GetLicenceInfoAsync(_licenceULID);
            if (_licenceInfo == null) {
                throw new Exception("Licencia no encontrada " + _licenceULID );
            }

            // String != here is an ordinal, case-sensitive comparison of the ULIDs.
            if (_licenceInfo.AppULID != _appULID) {
                throw new Exception("La licencia " + _licenceULID + " no es válida para la aplicación " + _appModel.Name + ": " + _appULID );
            }

            _tenantOrg = await _client.GetTenantOrganizationAsync(_licenceULID);
            _endUserOrg = await _client.GetEndUserOrganizationAsync(_licenceULID);

            _licenceDetails = await _client.GetLicenceDetailsAsync(_licenceULID);

            if (_licenceDetails != null)
            {
                foreach (var d in _licenceDetails)
                {
                    var productId = d.ProductID;
                    // The field is overwritten on each pass. If no detail matches, it keeps the
                    // last product fetched, which belongs to another app.
                    _licencedProduct = await _client.GetLicensedProductAsync(_licenceULID, productId);

                    // A null product maps to app id 0, so it matches only when the app's AppID is
                    // also 0.
                    var appID = _licencedProduct?.AppID ?? 0;

                    if (_appModel.AppID != appID)
                    {
                        // La licencia tiene productos creados para otras aplicaciones 
                    }
                    else
                    {
                        _sqlServerGuidLicenced = d.ProductDetail;
                        _isValid = true;

                        // The first matching detail wins, and the remaining details are not
                        // fetched.
                        break;
                    }
                }
            }

            // Null or empty details, or details with no matching product, all end here. The method
            // therefore only ever returns true.
            if (!_isValid) {
                throw new Exception("Licencia " + _licenceULID + " no válida para la aplicación " + _appULID );
            }

            return _isValid;
        }
    }

}

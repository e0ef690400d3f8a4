#pragma warning restore IDE1006   // Naming Styles
#pragma warning restore CS8618     // Non-nullable field uninitialized

using VALRITO.Satty.Models;
using VALRITO.Sys;
using System;
using System.Collections.Generic;
using System.Globalization;
using System.Net;
using System.Net.Http;
using System.Net.Http.Json;
using System.Text;
using System.Text.Json;
using System.Threading;
using System.Threading.Tasks;

namespace VALRITO.Satty
{
    public class __SattyClient
    {

        HttpClient? _httpClient;
        HttpClient HttpClient
        {
            get
            {
                if (_httpClient == null)
                {
                    _httpClient = new HttpClient();
                    _httpClient.BaseAddress = new Uri(BaseUrl);
                }
                return _httpClient;
            }
        }

        private readonly JsonSerializerOptions _jsonOptions;

        string? _environment;
        public string? Environment
        {
            get => _environment;

            set
            {
                _environment = value;
            }
        }
        public string ServerTeamEndPoint { get => "/api/team"; }
        public string ServerNameEndPoint { get => "/api/sql/instance-name"; }
        public string ServerDateEndPoint { get => "/api/datetime"; }

        public string BaseUrl
        {
            get
            {
                // Setting: SATTY_API_URL points every environment at another server (a stand-in on this machine).
                var url = System.Environment.GetEnvironmentVariable("SATTY_API_URL");
                if (!string.IsNullOrEmpty(url)) return url;

                switch (_environment)
                {
                    case "production":
                        return "https://prod.licensing.example";

                    case "staging":
                        return "https://staging.licensing.example";

                    case "development":
                        return "https://dev.licensing.example";
                }
                throw new InvalidOperationException("Invalid environment specified.");
            }
        }


        public __SattyClient(string environment, JsonSerializerOptions? jsonOptions = null)
        {
            _environment = environment;
            _jsonOptions = jsonOptions ?? new JsonSerializerOptions { PropertyNameCaseInsensitive = true };
        }


        /// <summary>
        /// Gets the value of a string property from the JSON returned by the specified API endpoint.
        /// </summary>
        /// <returns>The value of the property as a string.</returns>
        /// <exception cref="HttpRequestException">Thrown if the HTTP request to the specified endpoint fails with a non-success status code.</exception>
        /// <exception cref="JsonException">Thrown if the response content cannot be parsed as valid JSON.</exception>
        private async Task<string> GetStringAsync(string endpoint, string propertyName)
        {
            HttpResponseMessage response = await HttpClient.GetAsync(endpoint);
            response.EnsureSuccessStatusCode();

            string jsonString = await response.Content.ReadAsStringAsync();
            using JsonDocument doc = JsonDocument.Parse(jsonString);
            JsonElement root = doc.RootElement;

            return root.GetProperty(propertyName).GetString()!;
        }


        public async Task<string?> GetTeamAsync()
        {
            return await GetStringAsync(ServerTeamEndPoint, "teamName");
        }

        public async Task<string> GetServerNameAsync()
        {
            return await GetStringAsync(ServerNameEndPoint, "serverName");
        }

        public async Task<DateTimeOffset> GetServerDateAsync()
        {
            var response = await HttpClient.GetFromJsonAsync<__TimeResponse>(ServerDateEndPoint);

            return response!.Local;
        }


        /// <summary>
        /// Gets the information about the application with the specified ULID.
        /// </summary>
        /// <param name="appUlid">The unique identifier of the application. Cannot be null or empty.</param>
        /// <param name="cancellationToken">A cancellation token that can be used to cancel the asynchronous operation.</param>
        public async Task<__AppModel> GetAppModelAsync(string appUlid, CancellationToken cancellationToken = default)
        {
            if (string.IsNullOrWhiteSpace(appUlid)) throw new ArgumentException("appUlid is required.", nameof(appUlid));

            var url = "/api/apps/get_app_model?AppULID=" + Uri.EscapeDataString(appUlid);
            using var response = await HttpClient.GetAsync(url, cancellationToken).ConfigureAwait(false);

            if (response.StatusCode == HttpStatusCode.NotFound)
                return null;

            response.EnsureSuccessStatusCode();
            
            var json = await response.Content.ReadAsStringAsync().ConfigureAwait(false);
            return JsonSerializer.Deserialize<__AppModel>(json, _jsonOptions);
        }

        private string GetVersionInfoEndpoint(string appULID, string version)
        {
            return "/api/apps/version-info?appUlid=" + appULID + "&version=" + version;
        }

        /// <summary>
        /// Gets the information about a specific version of the application.
        /// </summary>
        /// <param name="appULID">The master ULID of the application for which to retrieve version information. Cannot be null or empty.</param>
        /// <param name="version">The version number of the application to query. Cannot be null or empty and must be in a valid version
        /// format.</param>
        public virtual async Task<__AppVersionInfo> GetVersionInfoAsync(string appULID, string version)
        {
            if (string.IsNullOrWhiteSpace(appULID))
                throw new ArgumentException("appUlid is required.", nameof(appULID));
            if (string.IsNullOrWhiteSpace(version))
                throw new ArgumentException("version is required.", nameof(version));

            // Construye la URL
            string url = GetVersionInfoEndpoint(appULID, version);

            // Llama a la API
            var appVersionInfo = await HttpClient.GetFromJsonAsync<__AppVersionInfo>(url);

            return appVersionInfo ?? throw new Exception("No se ha podido obtener información de la versión " + version);
        }


        /// <summary>
        /// Registers application usage information with the Satty API using the current client instance.
        /// </summary>
        /// <param name="appUlid">The ULID of the application for which usage is being registered. Cannot be null, empty, or consist only of white-space characters.</param>
        /// <param name="orgUlid">The ULID of the organization associated with the application usage. Cannot be null, empty, or consist only of white-space characters.</param>
        /// <param name="appVersion">The version of the application to register usage for. Cannot be null, empty, or consist only of white-space characters.</param>
        /// <param name="cancellationToken">A cancellation token that can be used to cancel the HTTP request.</param>
        /// <returns>A task that represents the asynchronous operation. The task result contains the response text returned by the
        /// API when the usage is registered.</returns>
        public async Task<string> RegisterAppUsageAsync(
            string appUlid,
            string orgUlid,
            string appVersion,
            CancellationToken cancellationToken = default)
        {
            string machine = Info.MachineName;
            return await RegisterAppUsageAsync(HttpClient, appUlid, orgUlid, appVersion, machine, cancellationToken);
        }

        /// <summary>
        /// Registers application usage information with the Satty API using the specified HTTP client and computer name.
        /// </summary>
        /// <param name="httpClient">The HTTP client to use for sending the request to the Satty API. Must be initialized before making the call and configured with any required headers or base address.</param>
        /// <param name="appUlid">The unique identifier of the application for which usage is being registered. Cannot be null or empty.</param>
        /// <param name="orgUlid">The unique identifier of the organization associated with the application. Cannot be null or empty.</param>
        /// <param name="appVersion">The version of the application for which usage is being registered. Cannot be null or empty.</param>
        /// <param name="computerName">The name of the computer where the application is being used. Cannot be null or empty.</param>
        /// <param name="cancellationToken">A cancellation token that can be used to cancel the request before it completes.</param>
        /// <returns>A task that represents the asynchronous operation. The task result contains the response body from the Satty
        /// API as a string.</returns>
        public static async Task<string> RegisterAppUsageAsync(
            HttpClient httpClient,
            string appUlid,
            string orgUlid,
            string appVersion,
            string computerName,
            CancellationToken cancellationToken = default)
        {

            var request = new __AppUsageLogRequest
            {
                AppULID = appUlid,
                EndUserOrganizationULID = orgUlid,
                AppVersion = appVersion,
                ComputerName = computerName
            };


            string json = JsonSerializer.Serialize(request);

            using var content = new StringContent(
                json,
                Encoding.UTF8,
                "application/json");

            using var response = await httpClient.PostAsync(
                "/api/apps/app_usage_log",
                content,
                cancellationToken);

            string body = await response.Content.ReadAsStringAsync();

            if (!response.IsSuccessStatusCode)
            {
                throw new HttpRequestException(
                    $"Error calling app_usage_log. Status: {(int)response.StatusCode} Body: {body}");
            }

            return body;
        }

        // ==========================
        // LicenceInfo fetchers
        // (by LicenseULID - agnósticos)
        // ==========================


        public Task<__LicenceInfo?> GetLicenceInfoAsync(string licenseUlid, CancellationToken ct = default)
            => GetAsync<__LicenceInfo>("/api/apps/licence_info", licenseUlid, ct);

        public Task<IReadOnlyList<__LicenceDetailDto>?> GetLicenceDetailsAsync(string licenseUlid, CancellationToken ct = default)
            => GetAsync<IReadOnlyList<__LicenceDetailDto>>("/api/apps/licence_details", licenseUlid, ct);

        public Task<IReadOnlyList<__LicenceQuote>?> GetLicenceQuotesAsync(string licenseUlid, CancellationToken ct = default)
            => GetAsync<IReadOnlyList<__LicenceQuote>>("/api/apps/licence_quotes", licenseUlid, ct);

        public Task<__OrganizationInfo?> GetTenantOrganizationAsync(string licenseUlid, CancellationToken ct = default)
            => GetAsync<__OrganizationInfo>("/api/apps/tenant_organization", licenseUlid, ct);

        public Task<__OrganizationInfo?> GetEndUserOrganizationAsync(string licenseUlid, CancellationToken ct = default)
            => GetAsync<__OrganizationInfo>("/api/apps/end_user_organization", licenseUlid, ct);


        private async Task<T?> GetAsync<T>(string path, string licenseUlid, CancellationToken ct)
        {
            if (string.IsNullOrWhiteSpace(licenseUlid))
                throw new ArgumentException("LicenseULID is required.", nameof(licenseUlid));

            var url = string.Format(
                CultureInfo.InvariantCulture,
                "{0}?LicenseULID={1}",
                path,
                Uri.EscapeDataString(licenseUlid.Trim()));

            using var response = await HttpClient.GetAsync(url, ct).ConfigureAwait(false);
            var json = await response.Content.ReadAsStringAsync().ConfigureAwait(false);

            if (!response.IsSuccessStatusCode)
            {
                throw new HttpRequestException(
                    string.Format(
                        CultureInfo.InvariantCulture,
                        "Satty API error ({0}): {1}",
                        (int)response.StatusCode,
                        json));
            }

            return JsonSerializer.Deserialize<T>(json, _jsonOptions);
        }


        /// <summary>
        /// Obtiene el modelo del producto que define los tipos de licencia.
        /// </summary>
        /// <param name="licenseUlid">El ULID de la licencia.</param>
        /// <param name="productId">El ID del producto.</param>
        /// <param name="cancellationToken">Token de cancelación opcional.</param>
        public async Task<__LicensedProductModel> GetLicensedProductAsync(
            string licenseUlid,
            int productId,
            CancellationToken cancellationToken = default)
        {
            if (string.IsNullOrWhiteSpace(licenseUlid))
                throw new ArgumentException("LicenseULID is required.", nameof(licenseUlid));

            if (productId <= 0)
                throw new ArgumentOutOfRangeException(nameof(productId), "ProductID must be greater than zero.");

            // Par Query: LicenceULID & ProductID 
            string url =
                $"/api/apps/licensed_product?LicenseULID={Uri.EscapeDataString(licenseUlid.Trim())}&ProductID={productId}";

            using HttpResponseMessage response =
                await HttpClient.GetAsync(url, cancellationToken).ConfigureAwait(false);

            string content = await response.Content.ReadAsStringAsync().ConfigureAwait(false);

            if (!response.IsSuccessStatusCode)
            {

                throw new HttpRequestException(
                    $"Satty API error ({(int)response.StatusCode}): {content}");
            }

            return JsonSerializer.Deserialize<__LicensedProductModel>(content, _jsonOptions);
        }


        /// <summary>
        /// Devuelve los tipos de licencia disponibles para la organización correspondiente al ApiKey proporcionado. (Versión 1)
        /// </summary>
        /// <param name="apiKeyUserUlid">ApiKey / UserULID enviado en el request.</param>
        /// <param name="cancellationToken">Token de cancelación opcional.</param>
        public async Task<IReadOnlyList<__LicenceInfo>> GetMyLicencesAsync(
          string apiKeyUserUlid,
          CancellationToken cancellationToken = default)
        {
            return await GetOrgLicencesAsync(apiKeyUserUlid, false, cancellationToken);
        }


        /// <summary>
        /// Devuelve las licencias vigentes de todos los usuarios finales de la organización correspondiente al ApiKey proporcionado.
        /// </summary>
        /// <param name="apiKeyUserUlid">ApiKey / UserULID enviado en el request.</param>
        /// <param name="cancellationToken">Token de cancelación opcional.</param>
        public async Task<IReadOnlyList<__LicenceInfo>> GetEndUsersLicencesAsync(
          string apiKeyUserUlid,
          CancellationToken cancellationToken = default)
        {
            return await GetOrgLicencesAsync(apiKeyUserUlid, true, cancellationToken);
        }


        private async Task<IReadOnlyList<__LicenceInfo>> GetOrgLicencesAsync(
         string apiKeyUserUlid,
         bool endUsers,
         CancellationToken cancellationToken = default)
        {
            if (string.IsNullOrWhiteSpace(apiKeyUserUlid))
                throw new ArgumentException("ApiKey es requerido.", nameof(apiKeyUserUlid));

            // GET sin body
            string endPoint;

            if (endUsers)
                endPoint = "api/apps/get_end_users_licences";
            else
                endPoint = "api/apps/get_my_licences";

            using var request = new HttpRequestMessage(HttpMethod.Get, endPoint);
            request.Headers.TryAddWithoutValidation("ApiKey", apiKeyUserUlid.Trim());

            using var response = await HttpClient
                .SendAsync(request, cancellationToken)
                .ConfigureAwait(false);


            var json = await response.Content
                .ReadAsStringAsync()
                .ConfigureAwait(false);

            if (!response.IsSuccessStatusCode)
                throw new HttpRequestException(
                    $"GetOrgLicences falló ({(int)response.StatusCode}):    {json}");

            var licences = JsonSerializer.Deserialize<List<__LicenceInfo>>(json, _jsonOptions);
            return licences ?? new List<__LicenceInfo>();

        }

        /// <summary>
        /// Endpoint para crear una licencia con los datos mínimos, el resto de datos se infieren automáticamente.
        /// Requiere del ApiKey del proveedor (TenantAdmin) y los ULIDs tanto del mismo como de la organización cliente final.
        /// </summary>
        /// <param name="apiKey">Api key, organizational generada por Satty/tenant owner</param>
        /// <param name="organizationUlidOrOrganizationVatId">Organization ULID or VAT ID</param>
        /// <param name="endUserOrgUlidOrEndUserOrgVatId">End user organization ULID or VAT ID</param>
        /// <param name="appUlidOrName">App ULID or name</param>
        /// <param name="cancellationToken">Optional cancellation token.</param>
        public async Task<__LicenceInfo> PostLicenceAsync(
            string apiKey,
            string organizationUlidOrOrganizationVatId,
            string endUserOrgUlidOrEndUserOrgVatId,
            string appUlidOrName,
            CancellationToken cancellationToken = default)
        {
            if (string.IsNullOrWhiteSpace(apiKey))
                throw new ArgumentException("ApiKey es obligatorio.", nameof(apiKey));

            if (string.IsNullOrWhiteSpace(organizationUlidOrOrganizationVatId))
                throw new ArgumentException("organizationUlidOrOrganizationVatId es obligatorio.", nameof(organizationUlidOrOrganizationVatId));

            if (string.IsNullOrWhiteSpace(endUserOrgUlidOrEndUserOrgVatId))
                throw new ArgumentException("endUserOrgUlidOrEndUserOrgVatId es obligatorio.", nameof(endUserOrgUlidOrEndUserOrgVatId));

            if (string.IsNullOrWhiteSpace(appUlidOrName))
                throw new ArgumentException("appUlidOrName es obligatorio.", nameof(appUlidOrName));

            var payload = new __PostLicenceRequest
            {
                OrganizationUlidOrOrganizationVatID = organizationUlidOrOrganizationVatId.Trim(),
                EndUserOrgUlidOrEndUserOrgVatID     = endUserOrgUlidOrEndUserOrgVatId.Trim(),
                AppUlidOrName                       = appUlidOrName.Trim()
            };

            var jsonBody = JsonSerializer.Serialize(payload, _jsonOptions);

            using var request = new HttpRequestMessage(HttpMethod.Post, "/api/apps/post_licence");
            request.Headers.TryAddWithoutValidation("ApiKey", apiKey.Trim());
            request.Content = new StringContent(jsonBody, Encoding.UTF8, "application/json");

            using var response = await HttpClient
                .SendAsync(request, cancellationToken)
                .ConfigureAwait(false);
               
            var responseBody = await response.Content
                .ReadAsStringAsync()
                .ConfigureAwait(false);

            if (!response.IsSuccessStatusCode)
            {
                throw new HttpRequestException(
                    "Error llamando a PostLicence. " +
                    $"HTTP {(int)response.StatusCode} - {response.ReasonPhrase}. Body: {responseBody}");
            }

            var licence = JsonSerializer.Deserialize<__LicenceInfo>(responseBody, _jsonOptions);

            if (licence == null)
                throw new InvalidOperationException("La API devolvió una respuesta vacía o inválida.");

            return licence;
        }

        public async Task<__LicenceDetailDto> PostLicenceDetailAsync(
            string apiKeyUserUlid,
            __PostLicenceDetailRequestDto request,
            CancellationToken cancellationToken = default)
        {
            if (string.IsNullOrWhiteSpace(apiKeyUserUlid))
                throw new ArgumentException("ApiKey (UserULID) requerido.", nameof(apiKeyUserUlid));

            if (request == null)
                throw new ArgumentNullException(nameof(request));

            var httpRequest = new HttpRequestMessage(HttpMethod.Post, "api/apps/post_licence_detail");
            httpRequest.Headers.TryAddWithoutValidation("ApiKey", apiKeyUserUlid);

            var json = JsonSerializer.Serialize(request, _jsonOptions);
            httpRequest.Content = new StringContent(json, Encoding.UTF8, "application/json");

            using (httpRequest)
            using (var response = await HttpClient.SendAsync(httpRequest, cancellationToken).ConfigureAwait(false))
            {
                var body = await response.Content.ReadAsStringAsync().ConfigureAwait(false);

                if (!response.IsSuccessStatusCode)
                {
                    string message = body;

                    try
                    {
                        var error = JsonSerializer.Deserialize<__ApiErrorDto>(body, _jsonOptions);
                        if (!string.IsNullOrWhiteSpace(error?.Message))
                            message = error.Message;
                    }
                    catch
                    {
                    }

                    throw new HttpRequestException(
                        $"Satty API error {(int)response.StatusCode} ({response.ReasonPhrase}):{message}");
                }

                var result = JsonSerializer.Deserialize<__LicenceDetailDto>(body, _jsonOptions);

                if (result == null)
                    throw new InvalidOperationException("Respuesta vacía o inválida al crear licence detail.");

                return result;
            }
        }


        /// <summary>
        /// Obtiene información de un contacto a partir de su email.
        /// </summary>
        /// <param name="apiKey">ApiKey del contexto organizativo.</param>
        /// <param name="email">Email del contacto (URL-encoded por la SDK).</param>
        /// <param name="cancellationToken">Token de cancelación opcional.</param>
        public async Task<__ContactInfo?> GetContactFromEmailAsync(
         string apiKey,
         string email,
         CancellationToken cancellationToken = default)
        {
            if (string.IsNullOrWhiteSpace(apiKey))
                throw new ArgumentException("ApiKey es obligatorio.", nameof(apiKey));

            if (string.IsNullOrWhiteSpace(email))
                throw new ArgumentException("Email es obligatorio.", nameof(email));

            var url = "/api/auth/get_contact_from_email?Email=" + Uri.EscapeDataString(email.Trim());

            using var request = new HttpRequestMessage(HttpMethod.Get, url);
            request.Headers.TryAddWithoutValidation("ApiKey", apiKey.Trim());

            using var response = await HttpClient.SendAsync(request, cancellationToken).ConfigureAwait(false);

            // 404 => no existe el contacto (antes de llamar a post_contact)
            if (response.StatusCode == HttpStatusCode.NotFound)
                return null;

            var json = await response.Content.ReadAsStringAsync().ConfigureAwait(false);

            if (!response.IsSuccessStatusCode)
                throw new HttpRequestException(
                    "Error llamando a GetContactFromEmail. " +
                    $"HTTP {(int)response.StatusCode} - {response.ReasonPhrase}. Body:{json}");

            return JsonSerializer.Deserialize<__ContactInfo>(json, _jsonOptions);
        }

        /// <summary>
        /// Crea un nuevo contacto.
        /// </summary>
        public async Task<__ContactInfo> PostContactAsync(
        string apiKeyUserUlid,
        __PostContactRequest payload,
        CancellationToken cancellationToken = default)
        {
            string url = "/api/auth/post_contact";

            using HttpRequestMessage request = new(HttpMethod.Post, url);

            request.Headers.Add("ApiKey", apiKeyUserUlid);
            request.Content = new StringContent(JsonSerializer.Serialize(payload), Encoding.UTF8, "application/json");

            using var response = await HttpClient.SendAsync(request, cancellationToken).ConfigureAwait(false);

            var body = await response.Content.ReadAsStringAsync().ConfigureAwait(false);

            if (!response.IsSuccessStatusCode)
                throw new HttpRequestException("PostContact error: " + body);

            var result = JsonSerializer.Deserialize<__ContactInfo>(body, new JsonSerializerOptions { PropertyNameCaseInsensitive = true });

            if (result is null)
                throw new InvalidOperationException("Respuesta vacía en PostContact.");

            return result;
        }


        /// <summary>
        /// Comprueba si es posible crear un usuario con los datos/contexto organizativo del request.
        /// </summary>
        /// <param name="apiKey">ApiKey del contexto organizativo.</param>
        /// <param name="email">Email del usuario (URL-encoded por la SDK).</param>
        /// <param name="name">Nombre del usuario (URL-encoded por la SDK).</param>
        /// <param name="nickName">NickName del usuario (URL-encoded por la SDK).</param>
        /// <param name="contactId">ID del contacto asociado.</param>
        /// <param name="cancellationToken">Token de cancelación opcional.</param>
        public async Task<__CanCreateUserResponse> GetCanCreateUserAsync(
          string apiKey,
          string email,
          string name,
          string nickName,
          long contactId,
          CancellationToken cancellationToken = default)
        {
            if (string.IsNullOrWhiteSpace(apiKey))
                throw new ArgumentException("ApiKey es obligatorio.", nameof(apiKey));

            if (string.IsNullOrWhiteSpace(email))
                throw new ArgumentException("Email es obligatorio.", nameof(email));

            if (string.IsNullOrWhiteSpace(name))
                throw new ArgumentException("Name es obligatorio.", nameof(name));

            if (string.IsNullOrWhiteSpace(nickName))
                throw new ArgumentException("NickName es obligatorio.", nameof(nickName));

            if (contactId <= 0)
                throw new ArgumentException("ContactID debe ser > 0.", nameof(contactId));

            var url =
                "/api/auth/get_can_create_user" +
                "?Email=" + Uri.EscapeDataString(email.Trim()) +
                "&Name=" + Uri.EscapeDataString(name.Trim()) +
                "&NickName=" + Uri.EscapeDataString(nickName.Trim()) +
                "&ContactID=" + contactId.ToString();

            using var request = new HttpRequestMessage(HttpMethod.Get, url);
            // Tu fetcher usa header ApiKey en lugar de Authorization, así que lo replicamos.
            request.Headers.TryAddWithoutValidation("ApiKey", apiKey.Trim());

            using var response = await HttpClient.SendAsync(request, cancellationToken).ConfigureAwait(false);
            var json = await response.Content.ReadAsStringAsync().ConfigureAwait(false);

            // La API devuelve 400/401 con ControlError cuando no se puede crear.
            if (response.StatusCode == HttpStatusCode.BadRequest ||
                response.StatusCode == HttpStatusCode.Unauthorized)
            {
                throw new InvalidOperationException(
                    $"GetCanCreateUser rechazado. HTTP {(int)response.StatusCode}: {json}");
            }

            if (!response.IsSuccessStatusCode)
            {
                throw new HttpRequestException(
                    "Error en GetCanCreateUser. " +
                    $"HTTP {(int)response.StatusCode} - {response.ReasonPhrase}.Body: {json}");
            }

            var result = JsonSerializer.Deserialize<__CanCreateUserResponse>(json, _jsonOptions);

            if (result == null)
                throw new InvalidOperationException("Respuesta vacía o inválida en GetCanCreateUser.");

            return result;
        }


        /// <summary>
        /// Busca datos de un usuario de la organización por NickNameOrEmail y Password (GET).
        /// </summary>
        /// <param name="nickNameOrEmail">Nick o email.</param>
        /// <param name="password">Password (texto plano).</param>
        /// <param name="cancellationToken">Token de cancelación opcional.</param>
        public async Task<__UserModel> GetUserInfoAsync(
          string nickNameOrEmail,
          string password,
          CancellationToken cancellationToken = default)
        {
            if (string.IsNullOrWhiteSpace(nickNameOrEmail))
                throw new ArgumentException("NickNameOrEmail es requerido.", nameof(nickNameOrEmail));

            if (string.IsNullOrWhiteSpace(password))
                throw new ArgumentException("Password es requerido.", nameof(password));

            var url =
                "/api/auth/user_info" +
                "?NickNameOrEmail=" + Uri.EscapeDataString(nickNameOrEmail) +
                "&Password=" + Uri.EscapeDataString(password);

            using var response = await HttpClient
                .GetAsync(url, cancellationToken)
                .ConfigureAwait(false);

            var json = await response.Content
                .ReadAsStringAsync()
                .ConfigureAwait(false);

            if (!response.IsSuccessStatusCode)
                throw new HttpRequestException(
                    $"GetUserInfo falló ({(int)response.StatusCode}): {json}");

            var user = JsonSerializer.Deserialize<__UserModel>(json, _jsonOptions);
            if (user == null)
                throw new InvalidOperationException("La respuesta vino vacía o inválida.");

            return user;
        }


        /// <summary>
        /// Obtiene la lista de usuarios de la organización propietaria del ApiKey.
        /// </summary>
        /// <param name="apiKeyUserUlid">UserULID.</param>
        /// <param name="cancellationToken">Token cancelación opcional.</param>
        public async Task<IReadOnlyList<__UserModel>> GetUsersAsync(
          string apiKeyUserUlid,
          CancellationToken cancellationToken = default)
        {
            if (string.IsNullOrWhiteSpace(apiKeyUserUlid))
                throw new ArgumentException("ApiKey es requerido.", nameof(apiKeyUserUlid));

            using var request = new HttpRequestMessage(HttpMethod.Get, "api/auth/get_users");
            request.Headers.TryAddWithoutValidation("ApiKey", apiKeyUserUlid);

            using var response = await HttpClient
                .SendAsync(request, cancellationToken)
                .ConfigureAwait(false);

            var json = await response.Content
                .ReadAsStringAsync()
                .ConfigureAwait(false);

            if (!response.IsSuccessStatusCode)
                throw new HttpRequestException(
                    $"GetUsers falló ({(int)response.StatusCode}): {json}");

            var users = JsonSerializer.Deserialize<List<__UserModel>>(json, _jsonOptions);
            return users ?? new List<__UserModel>();
        }

        /// <summary>
        /// Cambia la contraseña de un usuario objetivo (PUT) usando ApiKey del usuario actual.
        /// </summary>
        public async Task<bool> ResetPasswordAsync(
            string currentUserApiKeyUlid,
            int targetUserId,
            string targetUserUlid,
            string newPassword,
            CancellationToken cancellationToken = default)
        {
            if (string.IsNullOrWhiteSpace(currentUserApiKeyUlid))
                throw new ArgumentException("ApiKey requerido.", nameof(currentUserApiKeyUlid));

            if (targetUserId <= 0)
                throw new ArgumentOutOfRangeException(nameof(targetUserId), "UserID debe ser mayor que 0.");

            if (string.IsNullOrWhiteSpace(targetUserUlid))
                throw new ArgumentException("UserULID requerido.", nameof(targetUserUlid));

            if (string.IsNullOrWhiteSpace(newPassword))
                throw new ArgumentException("NewPassword requerido.", nameof(newPassword));

            var body = new __ResetPasswordRequest
            {
                UserID = targetUserId,
                UserULID = targetUserUlid,
                NewPassword = newPassword
            };

            var json = JsonSerializer.Serialize(body, _jsonOptions);

            using var request = new HttpRequestMessage(HttpMethod.Put, "api/auth/put_reset_password");
            request.Headers.TryAddWithoutValidation("ApiKey", currentUserApiKeyUlid.Trim());
            request.Content = new StringContent(json, Encoding.UTF8, "application/json");

            try
            {
                using var response = await HttpClient
                    .SendAsync(request, cancellationToken)
                    .ConfigureAwait(false);

                // Solo true si es éxito y no hay error de validación
                if (response.IsSuccessStatusCode)
                    return true;

                // - Para 400 (Validation) / 401 / 403 devolvemos false sin lanzar.
                if (response.StatusCode == HttpStatusCode.BadRequest ||
                    response.StatusCode == HttpStatusCode.Unauthorized ||
                    response.StatusCode == HttpStatusCode.Forbidden)
                {
                    return false;
                }

                var responseBody = await response.Content
                    .ReadAsStringAsync()
                    .ConfigureAwait(false);

                throw new HttpRequestException(
                    $"PutResetPassword falló ({(int)response.StatusCode}): {responseBody}");
            }
            catch
            {
                return false; 
            }
        }


        /// <summary>
        /// Cancela un usuario (PUT /api/auth/put_cancel_user).
        /// Requiere ApiKey del usuario actual.
        /// </summary>
        public Task<bool> PutCancelUserAsync(
           string currentUserApiKeyUlid,
           int targetUserId,
           string targetUserUlid,
           CancellationToken cancellationToken = default)
        {
            return PutUserActionAsync(
                endpoint: "api/auth/put_cancel_user",
                currentUserApiKeyUlid: currentUserApiKeyUlid,
                targetUserId: targetUserId,
                targetUserUlid: targetUserUlid,
                cancellationToken: cancellationToken);
        }


        /// <summary>
        /// Activa un usuario (PUT /api/auth/put_activate_user).
        /// Requiere ApiKey del usuario actual.
        /// </summary>
        public Task<bool> PutActivateUserAsync(
            string currentUserApiKeyUlid,
            int targetUserId,
            string targetUserUlid,
            CancellationToken cancellationToken = default)
        {
            return PutUserActionAsync(
                endpoint: "api/auth/put_activate_user",
                currentUserApiKeyUlid: currentUserApiKeyUlid,
                targetUserId: targetUserId,
                targetUserUlid: targetUserUlid,
                cancellationToken: cancellationToken);
        }


        /// <summary>
        /// Arranca un PUT auth user-action
        /// </summary>
        private async Task<bool> PutUserActionAsync(
            string endpoint,
            string currentUserApiKeyUlid,
            int targetUserId,
            string targetUserUlid,
            CancellationToken cancellationToken)
        {
            if (string.IsNullOrWhiteSpace(currentUserApiKeyUlid))
                throw new ArgumentException("ApiKey requerido.", nameof(currentUserApiKeyUlid));

            if (targetUserId <= 0)
                throw new ArgumentOutOfRangeException(nameof(targetUserId), "UserID debe ser > 0.");

            if (string.IsNullOrWhiteSpace(targetUserUlid))
                throw new ArgumentException("UserULID requerido.", nameof(targetUserUlid));

            var requestBody = new UserActionRequest
            {
                UserID = targetUserId,
                UserULID = targetUserUlid,
                NewPassword = "unused"
            };

            var json = JsonSerializer.Serialize(requestBody, _jsonOptions);

            using var request = new HttpRequestMessage(HttpMethod.Put, endpoint);
            request.Headers.TryAddWithoutValidation("ApiKey", currentUserApiKeyUlid.Trim());
            request.Content = new StringContent(json, Encoding.UTF8, "application/json");

            try
            {
                using var response = await HttpClient
                    .SendAsync(request, cancellationToken)
                    .ConfigureAwait(false);

                if (response.IsSuccessStatusCode)
                    return true;

                var responseBody = await response.Content
                    .ReadAsStringAsync()
                    .ConfigureAwait(false);

                throw new HttpRequestException(
                    $"PutUserActionAsync {endpoint} falló ({(int)response.StatusCode}): {responseBody}");
            }
            catch
            {
                return false; // cualquier excepción de red / parsing → false
            }
        }


        /// <summary>
        /// Elimina un usuario (DELETE /api/auth/delete_user).
        /// </summary>
        public async Task<bool> DeleteUserAsync(
            string apiKeyUserUlid,
            int userId,
            string userUlid,
            CancellationToken cancellationToken = default)
        {
            var url = "/api/auth/delete_user";

            var payload = new __DeleteUserRequest
            {
                UserID = userId,
                UserULID = userUlid,
                NewPassword = "unused"
            };

            using var request = new HttpRequestMessage(HttpMethod.Delete, url);

            request.Headers.Add("ApiKey", apiKeyUserUlid);
            request.Content = new StringContent(JsonSerializer.Serialize(payload), Encoding.UTF8, "application/json");

            using var response = await HttpClient.SendAsync(request, cancellationToken).ConfigureAwait(false);

            if (response.IsSuccessStatusCode)
            {
                return true;
            }
            else
            {
                var message = await response.Content.ReadAsStringAsync().ConfigureAwait(false);
                throw new HttpRequestException($"DeleteUserAsync falló ({(int)response.StatusCode}): {message}");
            }
        }


        /// <summary>
        /// Crea un usuario (POST /api/auth/post_user).
        /// </summary>
        public async Task<__UserModel> PostUserAsync(
            string apiKeyUserUlid,
            string email,
            string name,
            string nickName,
            string password,
            long contactId,
            CancellationToken cancellationToken = default)
        {
            var url = "/api/auth/post_user";

            var payload = new __PostUserRequest
            {
                Email = email,
                Name = name,
                NickName = nickName,
                Password = password,
                ContactID = contactId
            };

            using var request = new HttpRequestMessage(HttpMethod.Post, url);
            request.Headers.Add("ApiKey", apiKeyUserUlid);
            request.Content = new StringContent(JsonSerializer.Serialize(payload), Encoding.UTF8, "application/json");

            using var response = await HttpClient.SendAsync(request, cancellationToken).ConfigureAwait(false);
            var body = await response.Content.ReadAsStringAsync().ConfigureAwait(false);

            if (!response.IsSuccessStatusCode)
                throw new HttpRequestException("PostUser error: " + body);

            return JsonSerializer.Deserialize<__UserModel>(body, new JsonSerializerOptions { PropertyNameCaseInsensitive = true });
        }


        /// <summary>
        /// Actualiza un usuario (PUT /api/auth/put_user).
        /// </summary>
        public async Task<__UserModel> PutUserAsync(
         string apiKeyUserUlid,
         int userId,
         string userUlid,
         string email,
         string name,
         string nickName,
         long contactId,
         CancellationToken cancellationToken = default)
        {
            var url = "/api/auth/put_user";

            var payload = new __PutUserRequest
            {
                UserID = userId,
                UserULID = userUlid,
                Email = email,
                Name = name,
                NickName = nickName,
                ContactID = contactId
            };

            using var request = new HttpRequestMessage(HttpMethod.Put, url);
            request.Headers.Add("ApiKey", apiKeyUserUlid);
            request.Content = new StringContent(JsonSerializer.Serialize(payload), Encoding.UTF8, "application/json");

            using var response = await HttpClient.SendAsync(request, cancellationToken).ConfigureAwait(false);
            var body = await response.Content.ReadAsStringAsync().ConfigureAwait(false);

            if (!response.IsSuccessStatusCode)
                throw new HttpRequestException("PutUser error: " + body);

            return JsonSerializer.Deserialize<__UserModel>(body,
                       new JsonSerializerOptions { PropertyNameCaseInsensitive = true })
                   ?? throw new InvalidOperationException("Respuesta vacía en PutUser.");
        }


        /// <summary>
        /// Obtiene una organización por su VAT ID usando el ApiKey del contexto actual.
        /// </summary>
        public async Task<__OrganizationInfo> GetOrganizationFromVatIdAsync(
            string apiKeyUlid,
            string vatId,
            CancellationToken cancellationToken = default)
        {
            var url = "/api/auth/get_organization_from_vatid?VatID=" + Uri.EscapeDataString(vatId ?? string.Empty);

            using var request = new HttpRequestMessage(HttpMethod.Get, url);
            request.Headers.Add("ApiKey", apiKeyUlid);

            using var response = await HttpClient.SendAsync(request, cancellationToken).ConfigureAwait(false);
            var body = await response.Content.ReadAsStringAsync().ConfigureAwait(false);

            if (!response.IsSuccessStatusCode)
                throw new HttpRequestException("GetOrganizationFromVatID error: " + body);

            var result = JsonSerializer.Deserialize<__OrganizationInfo>(body, new JsonSerializerOptions { PropertyNameCaseInsensitive = true });

            if (result == null)
                throw new InvalidOperationException("Respuesta vacía en GetOrganizationFromVatID.");

            return result;
        }


        /// <summary>
        /// Crea una organización (POST /api/auth/post_organization).
        /// </summary>
        public async Task<__OrganizationInfo> PostOrganizationAsync(
                string apiKeyUserUlid,
                __PostOrganizationRequest payload,
                CancellationToken cancellationToken = default)
                {
                    var url = "/api/auth/post_organization";

                    using var request = new HttpRequestMessage(HttpMethod.Post, url);
                    request.Headers.Add("ApiKey", apiKeyUserUlid);
                    request.Content = new StringContent(
                        JsonSerializer.Serialize(payload),
                        Encoding.UTF8,
                        "application/json");

                    using var response = await HttpClient
                        .SendAsync(request, cancellationToken)
                        .ConfigureAwait(false);

                    var body = await response.Content
                        .ReadAsStringAsync()
                        .ConfigureAwait(false);

                    if (!response.IsSuccessStatusCode)
                        throw new HttpRequestException("PostOrganization error: " + body);

                    // La API responde con la organización creada en JSON
                    var result = JsonSerializer.Deserialize<__OrganizationInfo>(
                        body,
                        new JsonSerializerOptions
                        {
                            PropertyNameCaseInsensitive = true
                        });

                    if (result == null)
                        throw new InvalidOperationException("Respuesta vacía en PostOrganization.");

                    return result;
        }

        /// <summary>
        /// Crea una api key en Sparkdocs (Pdf2Json) y la registra como Api Key de Satty.
        /// </summary>
        public async Task<string> CreateApiKeyAsync(string tenantApiKey, string userULID, string app, __OrganizationInfo endUser)
        {
            string apiKeyPDFJSON = string.Empty;

                var pdf2JsonResponse = await Pdf2Json_CreateApiKeyAsync(tenantApiKey, endUser.Name, endUser.VatID);

                if (pdf2JsonResponse != null)
                {
                    int appID;

                    if (app == "Docus")
                    {
                        appID = 2;
                    }
                    else
                    {
                        appID = 1;
                    }

                    var desc = endUser.NickName;

                    if (string.IsNullOrWhiteSpace(desc))
                    {
                        desc = endUser.Name;
                    }
                    desc = desc.Trim();

                    if (desc.Length > 50)
                    {
                        desc = desc.Trim().Substring(0, 50);
                    }

                    var r = new __PostApiKeyRequest()
                    {
                        ApiKey = pdf2JsonResponse.ApiKey,
                        Description = desc,
                        OrgID = endUser.OrganizationID,
                        AppID = appID,
                    };

                    var sattyAk = await PostApiKeyAsync(userULID, r);

                    if (sattyAk == null)
                        throw new InvalidOperationException("No se pudo crear la API key en Satty.");

                    apiKeyPDFJSON = pdf2JsonResponse.ApiKey;
                }

            return apiKeyPDFJSON;
        }

        /// <summary>
        /// Internally used to create an API key in Sparkdocs (Pdf2Json) for the specified client.
        /// </summary>
        public async Task<__Pdf2Json_ApiKeyResponse?> Pdf2Json_CreateApiKeyAsync(
         string tenantApiKey,
         string clientName,
         string clientVatID)
        {
            var url = (System.Environment.GetEnvironmentVariable("PDF2JSON_API_URL") ?? "https://pdf2json.example") + "/api/tenants/api-keys/";

            var payload = new __Pdf2Json_ApiKeyRequest
            {
                ClientName = clientName,
                ClientVatNumber = clientVatID
            };

            string jsonPayload = JsonSerializer.Serialize(payload);

            var content = new StringContent(jsonPayload, System.Text.Encoding.UTF8, "application/json");

            var request = new HttpRequestMessage(HttpMethod.Post, url);
            request.Content = content;

            request.Headers.Add("accept", "application/json");
            request.Headers.Add("X-API-Key", tenantApiKey);

            using (var response = await HttpClient.SendAsync(request))
            {
                string responseData = await response.Content.ReadAsStringAsync();

                if (response.IsSuccessStatusCode)
                {
                    return JsonSerializer.Deserialize<__Pdf2Json_ApiKeyResponse>(responseData);
                }
                else
                {
                    throw new Exception($"Error API: {response.StatusCode} - {responseData}");
                }
            }
        }

        /// <summary>
        /// Obtiene la API key asociada a un usuario específico (GET /api/auth/get_api_key). Este es el método que se usa en la mayor parte de las ocasiones por el end user cuando arranca la aplicación.
        /// </summary>
        public async Task<__ApiKey?> GetApiKeyAsync(
            string appUlid,
            string organizationUlid,
            string userUlid = "",  
            CancellationToken cancellationToken = default)
        {
            if (string.IsNullOrWhiteSpace(appUlid))
                throw new ArgumentException("appUlid is required.", nameof(appUlid));
            if (string.IsNullOrWhiteSpace(organizationUlid))
                throw new ArgumentException("organizationUlid is required.", nameof(organizationUlid));

            var url =
                "/api/auth/get_api_key" +
                "?AppULID=" + Uri.EscapeDataString(appUlid) +
                "&OrganizationULID=" + Uri.EscapeDataString(organizationUlid) +
                "&UserULID=" + Uri.EscapeDataString(userUlid ?? string.Empty);

            using var response = await HttpClient.GetAsync(url, cancellationToken).ConfigureAwait(false);

            if (response.StatusCode == HttpStatusCode.NotFound)
                return null;

            response.EnsureSuccessStatusCode();

            var json = await response.Content.ReadAsStringAsync().ConfigureAwait(false);
            return JsonSerializer.Deserialize<__ApiKey>(json, _jsonOptions);
        }


        /// <summary>
        /// Crea una Api key (POST /api/auth/post_api_key).
        /// </summary>
        public async Task<__ApiKeyDto> PostApiKeyAsync(
            string userULID,
            __PostApiKeyRequest request,
            CancellationToken cancellationToken = default)
        {
            if (string.IsNullOrWhiteSpace(userULID))
                throw new ArgumentException("ApiKey header requerido", nameof(userULID));

            var json = JsonSerializer.Serialize(request, _jsonOptions);

            using var httpRequest = new HttpRequestMessage(HttpMethod.Post, "/api/auth/post_api_key");
            httpRequest.Headers.Add("ApiKey", userULID.Trim());
            httpRequest.Content = new StringContent(json, Encoding.UTF8, "application/json");

            using var response = await HttpClient.SendAsync(httpRequest, cancellationToken).ConfigureAwait(false);
            var body = await response.Content.ReadAsStringAsync().ConfigureAwait(false);

            if (!response.IsSuccessStatusCode)
            {
                var message = "Error al crear API key.";
                try
                {
                    var err = JsonSerializer.Deserialize<__ApiErrorDto>(body, _jsonOptions);
                    if (err != null && !string.IsNullOrWhiteSpace(err.Message))
                        message = err.Message;
                }
                catch
                {
                    // Si no es JSON de error, nos quedamos con message por defecto
                }

                throw new __ApiHttpException(response.StatusCode, message, body);
            }

            var result = JsonSerializer.Deserialize<__ApiKeyDto>(body, _jsonOptions);
            if (result == null)
                throw new __ApiHttpException(response.StatusCode, "Respuesta vacía o inválida.", body);

            return result;
        }

        /// <summary>
        /// Defines the set of available user profiles within the application.
        /// </summary>
        /// <remarks>Use the values of this enum to indicate the role or capability of a user when
        /// performing authentication or authorization operations. The available profiles determine access levels and
        /// certain privileges for each user in the system.</remarks>
        public enum SattyProfiles
        {
            ///<summary>None</summary>
            None = 0,

            ///<summary>SattyAdmin</summary>
            SattyAdmin = 1,

            ///<summary>TenantAdmin</summary>
            TenantAdmin = 2,

            ///<summary>EndUser</summary>
            EndUser = 3
        }
    }
}

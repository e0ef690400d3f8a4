/*
 * A client for the PDF-to-JSON web service. The constructor picks the API key out of the startup
 * arguments. ProcessPdfAsync uploads a PDF as a multipart form, and the other calls fetch results,
 * validate keys or probe health. Every request goes through SendAsync, which builds the URL from
 * Endpoint, adds the X-API-Key header and turns a non-success status into an exception.
 */
using System;
using System.IO;
using System.Linq;
using System.Net.Http;
using System.Net.Http.Headers;
using System.Text.Json;
using System.Threading.Tasks;
using Pdf2JsonClient.Models;
using VALRITO.Setup;

namespace Pdf2JsonClient
{
    /// <summary>
    /// The workbench's application. Arguments: "ApiKey:key" is the client's key, sent as X-API-Key;
    /// "AppSetupFile:path" forces the setup file, else Pdf2JsonFW.yml in the user's data folder (STR/Pdf2JsonFW).
    /// The service is at PDF2JSON_API_URL when it is set.
    /// </summary>
    public class __AppFW : __SetupApp, IApp
    {
        /// <summary>
        /// Matched case-insensitively as a prefix; the rest of the argument is the key.
        /// </summary>
        public const string ARG_API_KEY = "ApiKey:";
        /// <summary>
        /// One HttpClient shared by all instances, so connections are reused across calls.
        /// </summary>
        private static readonly HttpClient _http = new HttpClient();
        /// <summary>
        /// Lets JSON property names like "ulid" bind to Ulid.
        /// </summary>
        private static readonly JsonSerializerOptions _json = new JsonSerializerOptions { PropertyNameCaseInsensitive = true };

        public __AppFW(string[] args) : this("Pdf2JsonFW", args) { }

        protected __AppFW(string appCode, string[] args) : base(appCode, args)
        {
            // The last matching argument wins, and with none the key is "". For example,
            // {"apikey:a1", "ApiKey:b2"} gives "b2".
            ApiKey = Args.Where(a => a.StartsWith(ARG_API_KEY, StringComparison.OrdinalIgnoreCase))
                         .Select(a => a.Substring(ARG_API_KEY.Length)).LastOrDefault() ?? "";
        }

        /// <summary>
        /// Read once per instance when it is created. Changing the variable later does not move an
        /// existing instance.
        /// </summary>
        public string Endpoint { get; set; } = Environment.GetEnvironmentVariable("PDF2JSON_API_URL") ?? "https://pdf2json.example";
        public string AiModel { get; } = "default";
        public string ApiKey { get; }
        public string ProcessPdfMethod { get; set; } = "process_pdf";

        /// <summary>
        /// An explicit setup file takes precedence over the per-user default path.
        /// </summary>
        protected override __Setup CreateSetup() => new __Setup(string.IsNullOrWhiteSpace(ForcedAppSetupFile)
            ? Path.Combine(VALRITO.Sys.Info.UserAppDataFolder, "STR", AppCode, AppCode + ".yml") : ForcedAppSetupFile);

        public async Task<string> ProcessPdfAsync(bool asyncMode, string pdfFile, string prompt, string jsonTemplate, string aiModel)
        {
            // The whole PDF is read into memory before sending.
            var pdf = new ByteArrayContent(File.ReadAllBytes(pdfFile));
            pdf.Headers.ContentType = new MediaTypeHeaderValue("application/pdf");
            var form = new MultipartFormDataContent
            {
                { pdf, "file", Path.GetFileName(pdfFile) },
                { new StringContent(prompt ?? ""), "prompt" },
                { new StringContent(jsonTemplate ?? ""), "json_template" },
                { new StringContent(aiModel ?? ""), "model" },
                { new StringContent(asyncMode ? "true" : "false"), "async" },
            };
            // With asyncMode the answer is expected to be a job id, which GetPdfAsyncResponse
            // parses.
            return await SendAsync(HttpMethod.Post, "/api/pdf/" + ProcessPdfMethod, ApiKey, form);
        }

        public __PdfAsyncResponseDTO GetPdfAsyncResponse(string json) => JsonSerializer.Deserialize<__PdfAsyncResponseDTO>(json, _json);

        /// <summary>
        /// The id is escaped so that any characters in it stay inside one path segment.
        /// </summary>
        public async Task<__PdfResultDTO> GetPdfResultAsync(string ulid) =>
            JsonSerializer.Deserialize<__PdfResultDTO>(await SendAsync(HttpMethod.Get, "/api/pdf/results/" + Uri.EscapeDataString(ulid), ApiKey), _json);

        /// <summary>The client the key was issued to; an unknown key throws.</summary>
        public async Task<__ValidateKeyDTO> GetValidateKeyAsync(string apiKey) =>
            JsonSerializer.Deserialize<__ValidateKeyDTO>(await SendAsync(HttpMethod.Get, "/api/keys/validate", apiKey), _json);

        /// <summary>
        /// Any failure, including a refused key or a non-success status, returns false, so a bad
        /// key reads the same as an unreachable service.
        /// </summary>
        public async Task<bool> IsEndpointAccesible()
        {
            try
            {
                await SendAsync(HttpMethod.Get, "/api/health", ApiKey);
                return true;
            }
            catch (Exception)
            {
                return false;
            }
        }

        /// <summary>The answer's text; a refusal throws HttpRequestException with the status code first in its message (e.g. "429 ...").</summary>
        private async Task<string> SendAsync(HttpMethod method, string path, string apiKey, HttpContent content = null)
        {
            // TrimEnd keeps a trailing slash in Endpoint from doubling the path's leading slash.
            // Disposing the request also disposes its content.
            using (var request = new HttpRequestMessage(method, Endpoint.TrimEnd('/') + path) { Content = content })
            {
                // A null key is sent as an empty header value rather than being left out.
                request.Headers.Add("X-API-Key", apiKey ?? "");
                using (var response = await _http.SendAsync(request))
                {
                    string body = await response.Content.ReadAsStringAsync();
                    // The body is read first so that the error message can include it, for example
                    // "401 Unauthorized: {...}".
                    if (!response.IsSuccessStatusCode)
                        throw new HttpRequestException($"{(int)response.StatusCode} {response.ReasonPhrase}: {body}");
                    return body;
                }
            }
        }
    }
}

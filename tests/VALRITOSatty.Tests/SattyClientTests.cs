/*
 * Drives the licence and client code against FakeSattyApi. Both classes share the "SattyApi"
 * collection, so xUnit runs them one at a time and no two servers ever compete for the
 * process-wide URL variable. AppLicenceTests sets consistent answers for six endpoints, and each
 * refusal case overrides just one of them to break one link in the chain. SattyClientTests checks
 * single client calls, both the request the server receives and how error statuses surface.
 */
using System;
using System.Net;
using System.Net.Http;
using System.Threading.Tasks;
using VALRITO.Satty;
using VALRITO.Satty.Models;
using Xunit;

namespace VALRITOSatty.Tests
{
    [Collection("SattyApi")]
    public class AppLicenceTests : IDisposable
    {
        /// <summary>
        /// Field initializers run before the constructor body, so the server is already listening
        /// when the answers are set.
        /// </summary>
        private readonly FakeSattyApi _api = new FakeSattyApi();

        public AppLicenceTests()
        {
            // The answers must agree for a licence to pass: licence LIC1 belongs to APP1, the app
            // model is Docus with AppID 2, and the licensed product also has AppID 2.
            _api.Answer("/api/apps/get_app_model", 200, "{\"AppID\":2,\"Name\":\"Docus\"}");
            _api.Answer("/api/apps/licence_info", 200, "{\"LicenceID\":7,\"LicenceULID\":\"LIC1\",\"AppULID\":\"APP1\"}");
            _api.Answer("/api/apps/tenant_organization", 200, "{\"OrganizationULID\":\"TEN\",\"Name\":\"Tenant\"}");
            _api.Answer("/api/apps/end_user_organization", 200, "{\"OrganizationULID\":\"END\",\"Name\":\"End user\"}");
            _api.Answer("/api/apps/licence_details", 200, "[{\"ProductID\":5,\"ProductDetail\":\"GUID-1\"}]");
            _api.Answer("/api/apps/licensed_product", 200, "{\"AppID\":2,\"SKU\":\"SDoc\"}");
        }

        public void Dispose() => _api.Dispose();

        [Fact]
        public async Task ValidLicenceIsAccepted()
        {
            // The expected SQL Server GUID is the ProductDetail of the single licence detail
            // entry.
            var licence = await __AppLicence.CreateAsync("LIC1", "APP1");

            Assert.True(licence.IsValid);
            Assert.Equal("GUID-1", licence.SqlServerGuidLicenced);
            Assert.Equal("END", licence.EndUserOrg.OrganizationULID);
            Assert.Equal("SDoc", licence.LicencedProduct.SKU);
        }

        [Theory]
        [InlineData("no app", "App no encontrada")]
        [InlineData("no licence", "Satty API error (404)")]
        [InlineData("other app", "no es válida para la aplicación Docus")]
        [InlineData("no detail for this app", "no válida para la aplicación APP1")]
        public async Task LicenceIsRefused(string scenario, string message)
        {
            // no app makes the app model 404; no licence makes licence_info 404, and the message
            // carries the status; other app points the licence at APP2, and the message names
            // Docus from the app model; no detail gives the product AppID 1 instead of 2, and the
            // message names APP1.
            switch (scenario)
            {
                case "no app": _api.Answer("/api/apps/get_app_model", 404, ""); break;
                case "no licence": _api.Answer("/api/apps/licence_info", 404, "{}"); break;
                case "other app": _api.Answer("/api/apps/licence_info", 200, "{\"LicenceULID\":\"LIC1\",\"AppULID\":\"APP2\"}"); break;
                case "no detail for this app": _api.Answer("/api/apps/licensed_product", 200, "{\"AppID\":1}"); break;
            }

            var ex = await Assert.ThrowsAnyAsync<Exception>(() => __AppLicence.CreateAsync("LIC1", "APP1"));
            Assert.Contains(message, ex.Message);
        }
    }

    [Collection("SattyApi")]
    public class SattyClientTests : IDisposable
    {
        private readonly FakeSattyApi _api = new FakeSattyApi();
        /// <summary>
        /// Field initializers run in declaration order, so SATTY_API_URL is already set when the
        /// client is constructed.
        /// </summary>
        private readonly __SattyClient _client = new __SattyClient("production");

        public void Dispose() => _api.Dispose();

        [Fact]
        public async Task RegisterUsagePostsTheMachineAndFailsOnError()
        {
            _api.Answer("/api/apps/app_usage_log", 200, "ok");
            Assert.Equal("ok", await _client.RegisterAppUsageAsync("APP1", "END", "1.2.3"));
            // The posted JSON must carry this machine's name.
            Assert.Contains("\"ComputerName\":\"" + Environment.MachineName + "\"", _api.Received["/api/apps/app_usage_log"]);

            _api.Answer("/api/apps/app_usage_log", 500, "down");
            // A 500 answer is expected to surface as an HttpRequestException that includes the
            // status.
            var ex = await Assert.ThrowsAsync<HttpRequestException>(() => _client.RegisterAppUsageAsync("APP1", "END", "1.2.3"));
            Assert.Contains("Status: 500", ex.Message);
        }

        [Fact]
        public async Task VersionInfoTellsWhetherTodayIsValid()
        {
            _api.Answer("/api/apps/version-info", 200, "{\"Version\":\"1.2.3\",\"ValidFrom\":\"2020-01-01T00:00:00\",\"ValidUntil\":\"2030-01-01T00:00:00\"}");

            var info = await _client.GetVersionInfoAsync("APP1", "1.2.3");

            // The request is a GET with no body, so only the query string is recorded.
            Assert.Equal("?appUlid=APP1&version=1.2.3", _api.Received["/api/apps/version-info"]);
            // A date inside the ValidFrom to ValidUntil window is accepted, and a date past
            // ValidUntil is refused with an error text.
            Assert.True(info.IsValidForDate(new DateTime(2026, 1, 1), out _));
            Assert.False(info.IsValidForDate(new DateTime(2031, 1, 1), out string error));
            Assert.Contains("caducó", error);

            _api.Answer("/api/apps/version-info", 500, "{}");
            await Assert.ThrowsAsync<HttpRequestException>(() => _client.GetVersionInfoAsync("APP1", "1.2.3"));
        }

        [Fact]
        public async Task ApiKeyIsReadOrMissing()
        {
            _api.Answer("/api/auth/get_api_key", 200, "{\"apiKey\":\"KEY-1\"}");
            // The JSON field is lower-case apiKey, yet it must land in ApiKey.
            Assert.Equal("KEY-1", (await _client.GetApiKeyAsync("APP1", "END")).ApiKey);

            _api.Answer("/api/auth/get_api_key", 404, "");
            // A 404 is expected to yield null rather than an exception.
            Assert.Null(await _client.GetApiKeyAsync("APP1", "END"));
        }

        [Fact]
        public async Task PostingAnApiKeyReportsTheServersMessage()
        {
            _api.Answer("/api/auth/post_api_key", 409, "{\"message\":\"duplicada\"}");

            // A 409 is expected to raise __ApiHttpException with the status and with the message
            // field from the body as its Message.
            var ex = await Assert.ThrowsAsync<__ApiHttpException>(() => _client.PostApiKeyAsync("USER", new __PostApiKeyRequest { ApiKey = "K" }));

            Assert.Equal(HttpStatusCode.Conflict, ex.StatusCode);
            Assert.Equal("duplicada", ex.Message);
        }
    }
}

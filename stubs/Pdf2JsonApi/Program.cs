// Stand-in for the PDF-to-JSON web API that __SattyClient.Pdf2Json_CreateApiKeyAsync (009) posts to.
// For now only the tenant endpoint that issues a client API key; the conversion endpoints go beside it.
// Settings (command line, --name value): port (5090) or urls, data (data/pdf2json-api.json beside the program),
// seed (seed.json beside the program).
using System;
using System.Security.Cryptography;
using Microsoft.AspNetCore.Builder;
using Microsoft.AspNetCore.Hosting;
using Microsoft.AspNetCore.Http;
using Microsoft.Extensions.Configuration;
using Microsoft.Extensions.DependencyInjection;
using Microsoft.Extensions.Logging;
using Pdf2JsonApi;

var builder = WebApplication.CreateBuilder(args);
if (string.IsNullOrEmpty(builder.Configuration["urls"]))
    builder.WebHost.UseUrls("http://127.0.0.1:" + (builder.Configuration["port"] ?? "5090"));
builder.Logging.AddFilter("Microsoft.AspNetCore", LogLevel.Warning);
// PascalCase out: the client reads "ApiKey" case-sensitively.
builder.Services.ConfigureHttpJsonOptions(o => o.SerializerOptions.PropertyNamingPolicy = null);
var app = builder.Build();

var db = Store.Open(builder.Configuration["data"] ?? System.IO.Path.Combine(AppContext.BaseDirectory, "data", "pdf2json-api.json"),
                    builder.Configuration["seed"] ?? System.IO.Path.Combine(AppContext.BaseDirectory, "seed.json"));
var gate = new object();

IResult Error(int status, string message) => Results.Json(new { Message = message }, statusCode: status);

// A tenant (X-API-Key = its tenant key) issues an API key for one of its clients.
app.MapPost("/api/tenants/api-keys/", (HttpRequest req, ApiKeyRequest r) =>
{
    lock (gate)
    {
        var tenant = db.Tenants.Find(t => t.ApiKey == req.Headers["X-API-Key"].ToString().Trim());
        if (tenant == null) return Error(401, "X-API-Key de tenant no válida");
        if (string.IsNullOrWhiteSpace(r.ClientName)) return Error(400, "ClientName vacío");
        var k = new ClientApiKey
        {
            ApiKey = "p2j_" + RandomNumberGenerator.GetHexString(32, true), TenantName = tenant.Name,
            ClientName = r.ClientName, ClientVatNumber = r.ClientVatNumber, CreatedAt = DateTime.Now
        };
        db.ApiKeys.Add(k);
        db.Save();
        return Results.Ok(new { k.ApiKey, k.ClientName, k.ClientVatNumber, k.CreatedAt });
    }
});

app.Run();

record ApiKeyRequest(string ClientName, string ClientVatNumber);

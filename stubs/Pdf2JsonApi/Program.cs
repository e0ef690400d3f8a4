// Stand-in for the PDF-to-JSON web API: the tenant endpoint that issues a client API key
// (__SattyClient.Pdf2Json_CreateApiKeyAsync, 009) and the conversion endpoints that Pdf2JsonClient calls with
// that key (X-API-Key): key validation, reachability, PDF submission (a job answered at once with its id) and
// the job's result, filled in from the PDF's own text by PdfToJson. Jobs are kept in memory.
// Settings (command line, --name value): port (5090) or urls, data (data/pdf2json-api.json beside the program),
// seed (seed.json beside the program).
using System;
using System.Collections.Concurrent;
using System.IO;
using System.Numerics;
using System.Security.Cryptography;
using System.Threading.Tasks;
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

ClientApiKey Client(HttpRequest req)
{
    lock (gate) return db.ApiKeys.Find(k => k.ApiKey == req.Headers["X-API-Key"].ToString().Trim());
}
var jobs = new ConcurrentDictionary<string, Job>();

app.MapGet("/api/health", () => Results.Ok(new { Status = "ok" }));

// The client the key was issued to.
app.MapGet("/api/keys/validate", (HttpRequest req) =>
    Client(req) is { } k ? Results.Ok(new { k.ClientName, VatNumber = k.ClientVatNumber }) : Error(401, "API key no válida"));

// A PDF (form field "file") with the prompt, the JSON template and the model: a new job, "running" until
// the template is filled in ("completed") or the PDF can't be read ("error"); async=false waits for it.
app.MapPost("/api/pdf/process_pdf", async (HttpRequest req) =>
{
    var client = Client(req);
    if (client == null) return Error(401, "API key no válida");
    var form = await req.ReadFormAsync();
    var file = form.Files["file"];
    if (file == null) return Error(400, "Falta el PDF (file)");
    using var pdf = new MemoryStream();
    await file.CopyToAsync(pdf);
    var job = new Job
    {
        Ulid = NewUlid(), ApiKey = client.ApiKey, Status = "running", Model = form["model"], CreatedDate = DateTimeOffset.UtcNow,
        Instructions = form["prompt"], JsonTemplate = form["json_template"], JsonFile = Path.ChangeExtension(file.FileName, ".json")
    };
    jobs[job.Ulid] = job;
    var work = Task.Run(async () =>
    {
        await Task.Delay(1000);
        try { job.JsonResult = PdfToJson.Fill(pdf.ToArray(), job.JsonTemplate); job.Status = "completed"; }
        catch (Exception e) { job.ErrorMessage = "No se pudo leer el PDF: " + e.Message; job.Status = "error"; }
        job.DurationSeconds = (DateTimeOffset.UtcNow - job.CreatedDate).TotalSeconds;
        job.EndDate = DateTimeOffset.UtcNow;
    });
    if (form["async"] == "false") await work;
    return Results.Ok(new { job.Ulid, job.Status, Message = file.FileName });
});

app.MapGet("/api/pdf/results/{ulid}", (HttpRequest req, string ulid) =>
    Client(req) is not { } k ? Error(401, "API key no válida")
    : jobs.TryGetValue(ulid, out var job) && job.ApiKey == k.ApiKey ? Results.Ok(job) : Error(404, "Trabajo no encontrado: " + ulid));

app.Run();

// A ULID: 48 bits of milliseconds and 80 random bits in Crockford's base 32.
static string NewUlid()
{
    var bytes = new byte[16];
    long ms = DateTimeOffset.UtcNow.ToUnixTimeMilliseconds();
    for (int i = 5; i >= 0; i--, ms >>= 8) bytes[i] = (byte)ms;
    RandomNumberGenerator.Fill(bytes.AsSpan(6));
    var n = new BigInteger(bytes, isUnsigned: true, isBigEndian: true);
    var chars = new char[26];
    for (int i = 25; i >= 0; i--, n >>= 5) chars[i] = "0123456789ABCDEFGHJKMNPQRSTVWXYZ"[(int)(n & 31)];
    return new string(chars);
}

record ApiKeyRequest(string ClientName, string ClientVatNumber);

class Job
{
    [System.Text.Json.Serialization.JsonIgnore] public string ApiKey { get; set; }
    public string Ulid { get; set; }
    public string Status { get; set; }
    public string Model { get; set; }
    public DateTimeOffset CreatedDate { get; set; }
    public DateTimeOffset? EndDate { get; set; }
    public double DurationSeconds { get; set; }
    public string ErrorMessage { get; set; }
    public string Instructions { get; set; }
    public string JsonTemplate { get; set; }
    public string JsonResult { get; set; }
    public string JsonFile { get; set; }
}

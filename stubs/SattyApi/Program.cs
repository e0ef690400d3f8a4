// Stand-in for the licence web API that VALRITO.Satty.__SattyClient (009) calls: every endpoint of
// that client, on 127.0.0.1. Its licence check always refuses: licence_info answers as for an unknown
// licence, whatever is stored, and version-info knows no version.
// Settings (command line, --name value): port (5080) or urls, data (data/satty-api.json beside the program),
// seed (seed.json beside the program).
using System;
using System.Linq;
using Microsoft.AspNetCore.Builder;
using Microsoft.AspNetCore.Hosting;
using Microsoft.AspNetCore.Http;
using Microsoft.AspNetCore.Mvc;
using Microsoft.Extensions.Configuration;
using Microsoft.Extensions.DependencyInjection;
using Microsoft.Extensions.Logging;
using SattyApi;

// Serves the licence endpoints as a minimal ASP.NET Core app over a Store that is read from a JSON
// file at start and kept in memory. Handlers that read or change the store run their work through
// Locked, so requests are served one at a time against the shared lists, and each change ends with
// Save writing the whole store back. Endpoints that call Caller accept a request only when its
// ApiKey header, trimmed, equals the UserULID of an active user, and answer 401 otherwise. New
// rows take the highest existing ID plus one, so the first row in an empty list gets 1.
var builder = WebApplication.CreateBuilder(args);
if (string.IsNullOrEmpty(builder.Configuration["urls"]))
    builder.WebHost.UseUrls("http://127.0.0.1:" + (builder.Configuration["port"] ?? "5080"));
builder.Logging.AddFilter("Microsoft.AspNetCore", LogLevel.Warning);
// PascalCase out, as the client's DTOs; the client reads case-insensitively.
builder.Services.ConfigureHttpJsonOptions(o => o.SerializerOptions.PropertyNamingPolicy = null);
var app = builder.Build();

var db = Store.Open(builder.Configuration["data"] ?? System.IO.Path.Combine(AppContext.BaseDirectory, "data", "satty-api.json"),
                    builder.Configuration["seed"] ?? System.IO.Path.Combine(AppContext.BaseDirectory, "seed.json"));
var gate = new object();

IResult Locked(Func<IResult> f) { lock (gate) return f(); }
IResult Error(int status, string message) => Results.Json(new { Message = message }, statusCode: status);
IResult Unauthorized() => Error(401, "ApiKey no válida");
bool Same(string a, string b) => string.Equals(a?.Trim(), b?.Trim(), StringComparison.OrdinalIgnoreCase);
User Caller(HttpRequest r) => db.Users.Find(u => u.IsActive && u.UserULID == r.Headers["ApiKey"].ToString().Trim());
Organization OrgById(long id) => db.Organizations.Find(o => o.OrganizationID == id);
Organization OrgByUlidOrVat(string s) => db.Organizations.Find(o => o.OrganizationULID == s?.Trim() || Same(o.VatID, s));
Licence LicenceByUlid(string s) => db.Licences.Find(l => l.LicenceULID == s?.Trim());
User Target(UserAction r) => db.Users.Find(u => u.UserID == r.UserID && u.UserULID == r.UserULID);
bool IsAdmin(User u) => u.ProfileCode == "SattyAdmin";

object UserModel(User u)
{
    var o = OrgById(u.OrganizationID);
    return new
    {
        u.UserID, u.UserULID, u.Name, u.Email, u.NickName, u.ProfileCode, VatID = o?.VatID, OrgName = o?.Name,
        OrganizationULID = o?.OrganizationULID, u.OrganizationID, u.ContactID, u.IsActive, u.CreatedAt
    };
}

object LicenceInfo(Licence l)
{
    var a = db.Apps.Find(x => x.AppID == l.AppID);
    var t = OrgById(l.OrganizationID);
    var e = OrgById(l.EndUserOrganizationID);
    return new
    {
        l.LicenceID, l.LicenceULID, AppULID = a?.AppULID, AppName = a?.Name,
        l.OrganizationID, OrganizationULID = t?.OrganizationULID, OrganizationName = t?.Name,
        l.EndUserOrganizationID, EndUserOrganizationULID = e?.OrganizationULID,
        EndUserName = e?.Name, EndUserNickName = e?.NickName, EndUserVatID = e?.VatID, l.CreatedAt
    };
}

// Looks the licence up and answers with what f makes of it, 404 when the ULID is unknown.
IResult ByLicence(string licenseUlid, Func<Licence, object> f) => Locked(() =>
{
    var l = LicenceByUlid(licenseUlid);
    return l == null ? Error(404, "Licencia no encontrada") : Results.Ok(f(l));
});

string CannotCreateUser(string email, string nickName, long contactId)
{
    if (db.Users.Any(u => Same(u.Email, email))) return "Ya existe un usuario con ese email";
    if (db.Users.Any(u => Same(u.NickName, nickName))) return "Ya existe un usuario con ese alias";
    if (!db.Contacts.Any(c => c.ContactID == contactId)) return "Contacto no encontrado";
    return null;
}

// ---- server information ----
app.MapGet("/api/team", () => Results.Ok(new { teamName = builder.Configuration["team"] ?? "licence API stand-in" }));
app.MapGet("/api/sql/instance-name", () => Results.Ok(new { serverName = Environment.MachineName }));
app.MapGet("/api/datetime", () => Results.Ok(new { Local = DateTimeOffset.Now, Utc = DateTimeOffset.UtcNow }));

// ---- apps ----
app.MapGet("/api/apps/get_app_model", (string AppULID) => Locked(() =>
{
    var a = db.Apps.Find(x => x.AppULID == AppULID?.Trim());
    return a == null ? Error(404, "App no encontrada") : Results.Ok(a);
}));

// The version/expiry check refuses like the licence check: no version is known.
app.MapGet("/api/apps/version-info", (string appUlid, string version) =>
    Error(404, $"Versión {version} no encontrada para la aplicación {appUlid}"));

app.MapPost("/api/apps/app_usage_log", (AppUsage r) => Locked(() =>
{
    r.CreatedAt = DateTime.Now;
    db.AppUsageLog.Add(r);
    db.Save();
    return Results.Text("OK");
}));

// The licence check: always as for an unknown licence, whatever was stored.
app.MapGet("/api/apps/licence_info", (string LicenseULID) => Error(404, "Licencia no encontrada"));

app.MapGet("/api/apps/licence_details", (string LicenseULID) =>
    ByLicence(LicenseULID, l => db.LicenceDetails.Where(d => d.LicenceID == l.LicenceID).ToList()));
app.MapGet("/api/apps/licence_quotes", (string LicenseULID) => ByLicence(LicenseULID, l => Array.Empty<object>()));
app.MapGet("/api/apps/tenant_organization", (string LicenseULID) => ByLicence(LicenseULID, l => OrgById(l.OrganizationID)));
app.MapGet("/api/apps/end_user_organization", (string LicenseULID) => ByLicence(LicenseULID, l => OrgById(l.EndUserOrganizationID)));

app.MapGet("/api/apps/licensed_product", (string LicenseULID, int ProductID) => Locked(() =>
{
    var p = db.Products.Find(x => x.ProductID == ProductID);
    return LicenceByUlid(LicenseULID) == null || p == null ? Error(404, "Producto no encontrado") : Results.Ok(p);
}));

// Mine: licences of my organisation, as tenant or as end user. End users': licences whose end-user
// organisation hangs from mine. A SattyAdmin sees all in both.
app.MapGet("/api/apps/get_my_licences", (HttpRequest req) => Locked(() =>
{
    var me = Caller(req);
    if (me == null) return Unauthorized();
    return Results.Ok(db.Licences.Where(l => IsAdmin(me) || l.OrganizationID == me.OrganizationID
                                             || l.EndUserOrganizationID == me.OrganizationID).Select(LicenceInfo).ToList());
}));

app.MapGet("/api/apps/get_end_users_licences", (HttpRequest req) => Locked(() =>
{
    var me = Caller(req);
    if (me == null) return Unauthorized();
    return Results.Ok(db.Licences.Where(l => IsAdmin(me)
                                             || OrgById(l.EndUserOrganizationID)?.ParentOrganizationID == me.OrganizationID)
                                 .Select(LicenceInfo).ToList());
}));

app.MapPost("/api/apps/post_licence", (HttpRequest req, PostLicenceRequest r) => Locked(() =>
{
    if (Caller(req) == null) return Unauthorized();
    var tenant = OrgByUlidOrVat(r.OrganizationUlidOrOrganizationVatID);
    var endUser = OrgByUlidOrVat(r.EndUserOrgUlidOrEndUserOrgVatID);
    var a = db.Apps.Find(x => x.AppULID == r.AppUlidOrName?.Trim() || Same(x.Name, r.AppUlidOrName));
    if (tenant == null) return Error(404, "Organización no encontrada: " + r.OrganizationUlidOrOrganizationVatID);
    if (endUser == null) return Error(404, "Organización de usuario final no encontrada: " + r.EndUserOrgUlidOrEndUserOrgVatID);
    if (a == null) return Error(404, "App no encontrada: " + r.AppUlidOrName);
    var l = new Licence
    {
        LicenceID = db.Licences.Select(x => x.LicenceID).DefaultIfEmpty().Max() + 1, LicenceULID = Store.NewUlid(),
        AppID = a.AppID, OrganizationID = tenant.OrganizationID, EndUserOrganizationID = endUser.OrganizationID, CreatedAt = DateTime.Now
    };
    db.Licences.Add(l);
    db.Save();
    return Results.Ok(LicenceInfo(l));
}));

// A product named by neither ULID nor SKU is kept with ProductID 0 and the SKU as given.
app.MapPost("/api/apps/post_licence_detail", (HttpRequest req, PostLicenceDetailRequest r) => Locked(() =>
{
    if (Caller(req) == null) return Unauthorized();
    var l = string.IsNullOrWhiteSpace(r.LicenceULID) ? db.Licences.Find(x => x.LicenceID == r.LicenceID) : LicenceByUlid(r.LicenceULID);
    if (l == null) return Error(404, "Licencia no encontrada");
    var p = db.Products.Find(x => x.ProductULID == r.ProductUlidOrSKU?.Trim() || Same(x.SKU, r.ProductUlidOrSKU));
    var d = new LicenceDetail
    {
        LicenceDetailID = db.LicenceDetails.Select(x => x.LicenceDetailID).DefaultIfEmpty().Max() + 1,
        LicenceID = l.LicenceID, LicenceULID = l.LicenceULID, ProductID = p?.ProductID ?? 0, ProductSKU = p?.SKU ?? r.ProductUlidOrSKU,
        QtyIncrement = r.QtyIncrement, ProductDetail = r.ProductDetail, Notes = r.Notes, CreatedAt = DateTime.Now
    };
    db.LicenceDetails.Add(d);
    db.Save();
    return Results.Ok(d);
}));

// ---- contacts ----
app.MapGet("/api/auth/get_contact_from_email", (HttpRequest req, string Email) => Locked(() =>
{
    if (Caller(req) == null) return Unauthorized();
    var c = db.Contacts.Find(x => Same(x.Email, Email));
    return c == null ? Error(404, "Contacto no encontrado") : Results.Ok(c);
}));

app.MapPost("/api/auth/post_contact", (HttpRequest req, Contact c) => Locked(() =>
{
    if (Caller(req) == null) return Unauthorized();
    if (OrgById(c.OrganizationID) == null) return Error(400, "Organización no encontrada");
    c.ContactID = db.Contacts.Select(x => x.ContactID).DefaultIfEmpty().Max() + 1;
    c.CreatedAt = DateTime.Now;
    db.Contacts.Add(c);
    db.Save();
    return Results.Ok(c);
}));

// ---- users ----
app.MapGet("/api/auth/get_can_create_user", (HttpRequest req, string Email, string Name, string NickName, long ContactID) => Locked(() =>
{
    if (Caller(req) == null) return Unauthorized();
    var why = CannotCreateUser(Email, NickName, ContactID);
    return why == null ? Results.Ok(new { CanCreate = true, Message = "" })
                       : Results.Json(new { CanCreate = false, Message = why }, statusCode: 400);
}));

// Log-in: the user whose nickname or e-mail and password match, if active.
app.MapGet("/api/auth/user_info", (string NickNameOrEmail, string Password) => Locked(() =>
{
    var u = db.Users.Find(x => x.IsActive && (Same(x.Email, NickNameOrEmail) || Same(x.NickName, NickNameOrEmail)) && x.Password == Password);
    return u == null ? Error(401, "Usuario o contraseña no válidos") : Results.Ok(UserModel(u));
}));

// A SattyAdmin sees every user; anyone else the users of the own organisation and of those hanging from it.
app.MapGet("/api/auth/get_users", (HttpRequest req) => Locked(() =>
{
    var me = Caller(req);
    if (me == null) return Unauthorized();
    return Results.Ok(db.Users.Where(u => IsAdmin(me) || u.OrganizationID == me.OrganizationID
                                          || OrgById(u.OrganizationID)?.ParentOrganizationID == me.OrganizationID)
                              .Select(UserModel).ToList());
}));

IResult ActOnUser(HttpRequest req, UserAction r, Action<User> act) => Locked(() =>
{
    if (Caller(req) == null) return Unauthorized();
    var u = Target(r);
    if (u == null) return Error(404, "Usuario no encontrado");
    act(u);
    db.Save();
    return Results.Ok(UserModel(u));
});
app.MapPut("/api/auth/put_reset_password", (HttpRequest req, UserAction r) => ActOnUser(req, r, u => u.Password = r.NewPassword));
app.MapPut("/api/auth/put_cancel_user", (HttpRequest req, UserAction r) => ActOnUser(req, r, u => u.IsActive = false));
app.MapPut("/api/auth/put_activate_user", (HttpRequest req, UserAction r) => ActOnUser(req, r, u => u.IsActive = true));
app.MapDelete("/api/auth/delete_user", (HttpRequest req, [FromBody] UserAction r) => ActOnUser(req, r, u => db.Users.Remove(u)));

// The new user takes the caller's profile in the caller's own organisation, EndUser elsewhere.
app.MapPost("/api/auth/post_user", (HttpRequest req, PostUserRequest r) => Locked(() =>
{
    var me = Caller(req);
    if (me == null) return Unauthorized();
    var why = CannotCreateUser(r.Email, r.NickName, r.ContactID);
    if (why != null) return Error(400, why);
    var c = db.Contacts.Find(x => x.ContactID == r.ContactID);
    var u = new User
    {
        UserID = db.Users.Select(x => x.UserID).DefaultIfEmpty().Max() + 1, UserULID = Store.NewUlid(),
        Email = r.Email, Name = r.Name, NickName = r.NickName, Password = r.Password, ContactID = c.ContactID,
        OrganizationID = c.OrganizationID, ProfileCode = c.OrganizationID == me.OrganizationID ? me.ProfileCode : "EndUser",
        CreatedAt = DateTime.Now
    };
    db.Users.Add(u);
    db.Save();
    return Results.Ok(UserModel(u));
}));

app.MapPut("/api/auth/put_user", (HttpRequest req, PutUserRequest r) => Locked(() =>
{
    if (Caller(req) == null) return Unauthorized();
    var u = db.Users.Find(x => x.UserID == r.UserID && x.UserULID == r.UserULID);
    if (u == null) return Error(404, "Usuario no encontrado");
    u.Email = r.Email; u.Name = r.Name; u.NickName = r.NickName; u.ContactID = r.ContactID;
    db.Save();
    return Results.Ok(UserModel(u));
}));

// ---- organisations ----
app.MapGet("/api/auth/get_organization_from_vatid", (HttpRequest req, string VatID) => Locked(() =>
{
    if (Caller(req) == null) return Unauthorized();
    var o = db.Organizations.Find(x => Same(x.VatID, VatID));
    return o == null ? Error(404, "Organización no encontrada") : Results.Ok(o);
}));

app.MapPost("/api/auth/post_organization", (HttpRequest req, Organization o) => Locked(() =>
{
    if (Caller(req) == null) return Unauthorized();
    if (string.IsNullOrWhiteSpace(o.VatID) || db.Organizations.Any(x => Same(x.VatID, o.VatID)))
        return Error(400, "VatID vacío o ya registrado: " + o.VatID);
    o.OrganizationID = db.Organizations.Select(x => x.OrganizationID).DefaultIfEmpty().Max() + 1;
    o.OrganizationULID = Store.NewUlid();
    o.CreatedAt = DateTime.Now;
    db.Organizations.Add(o);
    db.Save();
    return Results.Ok(o);
}));

// ---- API keys ----
// The latest key kept for the app and organisation (UserULID is not used).
app.MapGet("/api/auth/get_api_key", (string AppULID, string OrganizationULID) => Locked(() =>
{
    var a = db.Apps.Find(x => x.AppULID == AppULID?.Trim());
    var o = db.Organizations.Find(x => x.OrganizationULID == OrganizationULID?.Trim());
    var k = db.ApiKeys.LastOrDefault(x => x.AppID == a?.AppID && x.OrgID == o?.OrganizationID);
    return k == null ? Error(404, "ApiKey no encontrada") : Results.Ok(k);
}));

app.MapPost("/api/auth/post_api_key", (HttpRequest req, ApiKeyEntry k) => Locked(() =>
{
    if (Caller(req) == null) return Unauthorized();
    if (string.IsNullOrWhiteSpace(k.ApiKey)) return Error(400, "ApiKey vacía");
    if (OrgById(k.OrgID) == null) return Error(400, "Organización no encontrada");
    if (!db.Apps.Any(x => x.AppID == k.AppID)) return Error(400, "App no encontrada");
    k.ApiKeyID = db.ApiKeys.Select(x => x.ApiKeyID).DefaultIfEmpty().Max() + 1;
    k.CreatedAt = DateTime.Now;
    db.ApiKeys.Add(k);
    db.Save();
    return Results.Ok(k);
}));

app.Run();

record PostLicenceRequest(string OrganizationUlidOrOrganizationVatID, string EndUserOrgUlidOrEndUserOrgVatID, string AppUlidOrName);
record PostLicenceDetailRequest(long LicenceID, string LicenceULID, int QtyIncrement, string ProductUlidOrSKU, string ProductDetail, string Notes);
record UserAction(int UserID, string UserULID, string NewPassword);
record PostUserRequest(string Email, string Name, string NickName, string Password, long ContactID);
record PutUserRequest(int UserID, string UserULID, string Email, string Name, string NickName, long ContactID);

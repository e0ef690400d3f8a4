/*
 * Checks __Satty's calls against the licence API, mostly run through AsAdmin with the admin signed
 * in once and on the shared UI thread. The helpers create new organisations, contacts and users
 * named from Unique(), so each test works on records of its own. Tests that need a dialog, such as
 * login or the password box, arm its answer through Ui before the call that shows it. The cases
 * cover login and profile flags, server information, contacts and organisations, the user
 * lifecycle, licences and their lines, the licence check and the SQL Server GUID.
 */
using System;
using System.Linq;
using System.Net.Http;
using System.Threading.Tasks;
using VALRITO.Satty;
using VALRITO.Satty.Models;
using Xunit;
using static Satty.Tests.Ui;

namespace Satty.Tests
{
    /// <summary>The jobs of __Satty against the licence API stand-in, signed in as the seeded admin.</summary>
    public class SattyTests
    {
        /// <summary>
        /// The app ULID that Docus licences carry; the licences window tests also use it to ask for
        /// the API key.
        /// </summary>
        public const string DocusApp = "<DOCUS_APP_ULID>";

        /// <summary>A new end-user organisation under the admin's tenant.</summary>
        public static Task<__OrganizationInfo> NewEndUserAsync(__Satty a, string vat = null)
        {
            // Without a VAT ID, "B" and eight upper-case hex characters are used, for example
            // "B3F09A1C2".
            vat = vat ?? "B" + Unique();
            // The organisation hangs under the admin's own organisation and is named "Cliente "
            // plus its VAT ID, which later lookups rely on.
            return a.PostOrganizationAsync(new __PostOrganizationRequest { Name = "Cliente " + vat, VatID = vat, ParentOrganizationID = a.CurrentUser.OrganizationID });
        }

        /// <summary>A new user (password "pw") with its contact in organisation orgId (the admin's by default).</summary>
        static async Task<__UserModel> NewUserAsync(__Satty a, long orgId = 0)
        {
            string u = Unique();
            // An orgId of 0 or less puts the contact in the admin's organisation.
            var c = await a.PostContactAsync(new __PostContactRequest { FirstName = "U" + u, Email = u + "@user.example", OrganizationID = orgId > 0 ? orgId : a.CurrentUser.OrganizationID });
            // The user's e-mail is the contact's e-mail.
            return await a.PostUserAsync(u + "@user.example", "User " + u, "nick" + u, "pw", c.ContactID);
        }

        static async Task<bool> CanLogInAsync(__Satty a, string email, string password)
        {
            // A non-null user info means the credentials were accepted; an HttpRequestException
            // counts as a refusal, while any other exception propagates.
            try { return await a.SattyClient.GetUserInfoAsync(email, password) != null; }
            catch (HttpRequestException) { return false; }
        }

        [Fact]
        public void SeededAdminLogsIn()
        {
            var (satty, ok) = LogIn(AdminEmail, "admin");
            Assert.True(ok);
            // The name of the admin's organisation is read from the signed-in user.
            Assert.Equal("Distribuidor Ejemplo S.L.", satty.CurrentUser.OrgName);
        }

        [Fact]
        public void WrongPasswordIsRefused()
        {
            var (satty, ok) = LogIn(AdminEmail, "wrong");
            Assert.False(ok);
            // A refused login leaves no current user.
            Assert.Null(satty.CurrentUser);
        }

        [Fact]
        public void ProfileFlagsFollowTheUsersProfile()
        {
            var admin = Admin;
            // The user is created inside a new end-user organisation, then signed in with the
            // helper's "pw".
            var user = AsAdmin(async a => await NewUserAsync(a, (await NewEndUserAsync(a)).OrganizationID));
            var (endUser, _) = LogIn(user.Email, "pw");

            Assert.True(admin.UserIsTenantAdmin && admin.UserIsAnyAdmin && admin.UserHasProfile);
            // The tenant admin is neither the Satty admin nor an end user.
            Assert.False(admin.UserIsSattyAdmin || admin.UserIsEndUser);
            Assert.True(endUser.UserIsEndUser && endUser.UserHasProfile);
            // The end user has a profile but none of the admin flags.
            Assert.False(endUser.UserIsAnyAdmin);
        }

        [Fact]
        public void UserInfoTextShowsUserAndProfile() =>
            Assert.Contains("Email: admin@tenant.example\nAlias: admin\nPerfil: TenantAdmin", Admin.GetUserInfoString());

        [Fact]
        public void ServerInformationIsRead()
        {
            var (team, server, date) = AsAdmin(async a => (await a.GetTeamAsync(), await a.GetServerNameAsync(), await a.GetServerDateAsync()));
            Assert.False(string.IsNullOrEmpty(team) || string.IsNullOrEmpty(server));
            // The server's date must be within five minutes of the local clock.
            Assert.True(Math.Abs((date - DateTimeOffset.Now).TotalMinutes) < 5);
            Assert.Equal("production", Admin.GetEnvironment());
        }

        [Fact]
        public void ContactIsCreatedAndFoundByEmail()
        {
            string email = Unique() + "@contact.example";
            var found = AsAdmin(async a =>
            {
                await a.PostContactAsync("Eva", "Ruiz", "CTO", email, "600000000", "", a.CurrentUser.OrganizationID, null, null, "");
                return await a.GetContactFromEmailAsync(email);
            });
            // The contact's full name joins its first and last names with a space.
            Assert.Equal("Eva Ruiz", found.FullName);
        }

        [Fact]
        public void OrganisationIsCreatedAndFoundByVat()
        {
            string vat = "B" + Unique();
            var found = AsAdmin(async a => { await NewEndUserAsync(a, vat); return await a.GetOrganizationFromVatIdAsync(vat); });
            Assert.Equal("Cliente " + vat, found.Name);
        }

        [Fact]
        public void UserIsPreCheckedCreatedAndListed()
        {
            string u = Unique(), email = u + "@user.example";
            var users = AsAdmin(async a =>
            {
                var c = await a.PostContactAsync(new __PostContactRequest { FirstName = "U", Email = email, OrganizationID = a.CurrentUser.OrganizationID });
                // The user pre-check throws for the admin's e-mail, which already has a user.
                await Assert.ThrowsAsync<InvalidOperationException>(() => a.GetCanCreateUserAsync(AdminEmail, "Admin", "admin", c.ContactID));
                // The same pre-check passes for the new contact's details.
                await a.GetCanCreateUserAsync(email, "User " + u, "nick" + u, c.ContactID);
                await a.PostUserAsync(email, "User " + u, "nick" + u, "pw", c.ContactID);
                return await a.GetUsersAsync();
            });
            Assert.Contains(users, x => x.Email == email && x.NickName == "nick" + u);
        }

        [Fact]
        public void EditedUserKeepsItsNewName()
        {
            var edited = AsAdmin(async a =>
            {
                var u = await NewUserAsync(a);
                // Only the name changes; the user is read back by ULID to see that the change was
                // kept.
                await a.PutUserAsync(u.UserID, u.UserULID, u.Email, "Renamed", u.NickName, u.ContactID);
                return (await a.GetUsersAsync()).Single(x => x.UserULID == u.UserULID);
            });
            Assert.Equal("Renamed", edited.Name);
        }

        [Fact]
        public void BlankPasswordResetAsksForTheNewOne()
        {
            var (reset, canLogIn) = AsAdmin(async a =>
            {
                var u = await NewUserAsync(a);
                // The input box answer is armed first, because an empty password makes the reset
                // ask for the new one.
                AnswerInputBox("nueva");
                return (await a.ResetPasswordAsync(u.UserID, u.UserULID, ""), await CanLogInAsync(a, u.Email, "nueva"));
            });
            Assert.True(reset && canLogIn);
        }

        [Fact]
        public void CancelledUserCannotLogInUntilActivated()
        {
            var (cancelled, activated) = AsAdmin(async a =>
            {
                var u = await NewUserAsync(a);
                await a.CancelUserAsync(u.UserID, u.UserULID);
                // A cancelled user's login is refused.
                bool whileCancelled = await CanLogInAsync(a, u.Email, "pw");
                await a.ActivateUserAsync(u.UserID, u.UserULID);
                // Activation lets the same user sign in again with the same password.
                return (whileCancelled, await CanLogInAsync(a, u.Email, "pw"));
            });
            Assert.False(cancelled);
            Assert.True(activated);
        }

        [Fact]
        public void DeletedUserLeavesTheList()
        {
            var (deleted, listed) = AsAdmin(async a =>
            {
                var u = await NewUserAsync(a);
                bool d = await a.DeleteUserAsync(u.UserID, u.UserULID);
                // The delete call must report success, and the user must be gone from the list.
                return (d, (await a.GetUsersAsync()).Any(x => x.UserULID == u.UserULID));
            });
            Assert.True(deleted);
            Assert.False(listed);
        }

        [Fact]
        public void NewLicenceWithItsTwoLinesIsInMyLicences()
        {
            var (ulid, mine, details) = AsAdmin(async a =>
            {
                var org = await NewEndUserAsync(a);
                // Quantity 2 with two products gives two lines: the first with detail "GUID-1",
                // the second with "B1,B2".
                var lic = await a.CreateNewLicenceAsync(org.VatID, "Docus", "SDoc+", "GUID-1", "SDocE", 2, "B1,B2");
                return (lic.LicenceULID, await a.GetMyLicencesAsync(), await a.GetLicenceDetailsAsync(lic.LicenceULID));
            });
            // The licence is listed under the Docus app.
            Assert.Contains(mine, l => l.LicenceULID == ulid && l.AppULID == DocusApp);
            Assert.Equal(new[] { "GUID-1", "B1,B2" }, details.Select(d => d.ProductDetail));
        }

        [Fact]
        public async Task LicenceCheckRefusesALicenceJustCreated()
        {
            string ulid = AsAdmin(async a =>
            {
                var org = await NewEndUserAsync(a);
                // Built from the separate licence and line calls instead of CreateNewLicenceAsync.
                var lic = await a.PostLicenceAsync(a.CurrentUser.VatID, org.VatID, "Docus");
                await a.PostLicenceDetailAsync(new __PostLicenceDetailRequestDto { LicenceID = lic.LicenceID, LicenceULID = lic.LicenceULID, QtyIncrement = 1, ProductUlidOrSKU = "SDoc", ProductDetail = "GUID-1" });
                return lic.LicenceULID;
            });
            // The licence check refuses the new licence with a 404, which appears in the exception
            // message as "(404)".
            var ex = await Assert.ThrowsAsync<HttpRequestException>(() => __AppLicence.CreateAsync(ulid, DocusApp));
            Assert.Contains("(404)", ex.Message);
        }

        [Fact]
        public void SqlServerGuidIsThatOfTheDatabase()
        {
            string guid = __Satty.GetSqlServerGuid(SqlAddress, "SattyTests", "sa", "test", out _);
            // The GUID read from the database must parse as a GUID.
            Assert.True(Guid.TryParse(guid, out _));
            // Two databases on the same server give different GUIDs.
            Assert.NotEqual(guid, __Satty.GetSqlServerGuid(SqlAddress, "SattyTestsOther", "sa", "test", out _));
        }
    }
}

/*
 * Tests the VALRITO app base against a database named in a YAML setup file written to the temp
 * folder. TestApp switches on the machines and access-log tables. StartApp writes the file again
 * and builds a new app on each call, so a second call reaches the same database. The tests check
 * table creation, registration of the current user and admin-mode switching; TextTests checks the
 * text helpers.
 */
using System;
using System.IO;
using VALRITO.App;
using VALRITO.Data;
using VALRITO.Types;
using Xunit;

namespace VALRITO.Tests
{
    public class AppTests
    {
        private class TestApp : __CurrentUserApp
        {
            /// <summary>
            /// The setup file is handed over as an "AppSetupFile:" argument.
            /// </summary>
            public TestApp(string setupFile) : base("ValritoTestApp", new[] { "AppSetupFile:" + setupFile }) { }
            public override bool UseMachinesTable => true;
            public override bool UseAccessLogTable => true;
        }

        private static TestApp StartApp()
        {
            string file = Path.Combine(Path.GetTempPath(), "ValritoTestApp.yml");
            File.WriteAllText(file, $"---\nServer: {DataTests.Address}\nDatabase: ValritoAppTests\nUser: sa\nPassword: 'Test.1234'\n");
            return new TestApp(file);
        }

        [Fact]
        public void AppFromSetupFileCreatesItsTablesAndFindsItsUser()
        {
            var app = StartApp();
            // The tables are dropped so Check must create them again.
            foreach (var t in new[] { "AccessLog", "Machines", "Users" }) app.AppDb.Execute("DROP TABLE " + t, false);
            Assert.True(app.CreateDbModel().Check());

            // The current login is registered as a user and as an admin, one machine row is added,
            // and the access log holds this user's id as its highest one.
            Assert.Equal(Environment.UserName, app.User.UserCode);
            Assert.True(app.User.IsAdmin);
            Assert.Equal(1, app.AppDb.GetQueryValue_int("SELECT COUNT(*) FROM Machines"));
            Assert.Equal(app.User.UserId, app.AppDb.GetQueryValue_int("SELECT MAX(UserId) FROM AccessLog"));
            // A second app must find the same user instead of adding another.
            Assert.Equal(app.User.UserId, StartApp().User.UserId);
        }

        [Fact]
        public void AdminModeOnAndOffRaisesTheEvent()
        {
            var app = StartApp();
            app.CreateDbModel().Check();
            var auth = app.Authentication;
            int raised = 0;
            auth.PermissionsUserChanged += (s, e) => raised++;
            // With admin mode off, asking with true throws; asking with false (597) just returns.
            Assert.Throws<UnauthorizedAccessException>(() => auth.IsAdminModeActive(true));
            Assert.True(auth.SetAdminMode(true));
            Assert.True(auth.User.IsAdminModeActive && auth.IsAdminModeActive(true));
            Assert.True(auth.SetAdminMode(false));
            Assert.False(auth.IsAdminModeActive(false));
            // Each of the two switches raises the event once.
            Assert.Equal(2, raised);
        }
    }

    public class TextTests
    {
        [Fact]
        public void EncryptRoundTrips()
        {
            // Key 0 must round-trip text with non-ASCII letters.
            string enc = Text.Encrypt("pässwörd 1", 0);
            Assert.NotEqual("pässwörd 1", enc);
            Assert.Equal("pässwörd 1", Text.Decrypt(enc, 0));
        }

        [Fact]
        public void TextHelpersFollowTheirRules()
        {
            string s = "STreeB  : Suscripción";
            // Takes the text before the first tab or space; s is passed by ref so it keeps what
            // follows.
            Assert.Equal("STreeB", Text.GetFirstValue(ref s, Text.TabOrSpace, StringComparison.CurrentCulture));
            string v = "14.2.1";
            Assert.Equal(14, Text.GetFirstValue(ref v, ".", StringComparison.CurrentCulture).ToInt());
            // "14.2.1" gives 14 and leaves "2.1", dropping the separator.
            Assert.Equal("2.1", v);
            Assert.Equal("   12", Text.AlignRight("12", 5, ' '));
            Assert.Equal("ab   ", Text.AlignLeft("ab", 5, ' '));
            // "T" and " true" with a leading space both count as true.
            Assert.True(Text.ToBoolean("T") && Text.ToBoolean(" true") && !Text.ToBoolean("F"));
            Assert.Equal("mydb", "Server=x;Database=mydb;User=u".GetSubstring("Database=", ";", StringComparison.InvariantCultureIgnoreCase));
            Assert.Equal("", Text.ToStringNullSafe(DBNull.Value));
        }
    }
}

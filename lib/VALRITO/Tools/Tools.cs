using System;
using System.Linq;
using Microsoft.VisualBasic.CompilerServices;
using VALRITO.App;
using VALRITO.Data;
using VALRITO.Data.Fixed;
using VALRITO.Setup;
using VALRITO.Sys;

namespace VALRITO.Tools
{
    /// <summary>Functions of the namespace (a module for Visual Basic: VALRITO.Tools.GetDbConnector).</summary>
    [StandardModule]
    public static class __Tools
    {
        /// <summary>
        /// The connector of dbType on connectionString. Connectors are their own assemblies beside the program
        /// (SQLServer: DbConnectorSqlServer.dll), loaded by name.
        /// </summary>
        public static IDb GetDbConnector(string name, DbTypes dbType, string connectionString)
        {
            var type = Type.GetType("DbConnectorSqlServer.SqlServerCnn, DbConnectorSqlServer", true);
            var db = (Db)Activator.CreateInstance(type, connectionString);
            db.Name = name ?? "";
            return db;
        }
    }

    /// <summary>
    /// Setup file with the connection to the application's database, keys in English:
    /// Server, Database, User, Password (no User: integrated security).
    /// </summary>
    public class __SimpleConnectionAppSetup_EN : __Setup, IAppSetup
    {
        private IDb _appDb;

        public __SimpleConnectionAppSetup_EN(string appCode, string forcedAppSetupFile = "")
            : base(GetAppSetupFile(appCode, forcedAppSetupFile))
        {
            AppCode = appCode;
        }

        public string AppCode { get; }
        public string Server => GetValue("Server");
        public string Database => GetValue("Database");
        public string User => GetValue("User");
        public string Password => GetValue("Password");

        public IDb AppDb => _appDb ?? (_appDb = __Tools.GetDbConnector(AppCode, DbTypes.SQLServer,
            Db.GetConnectionString(DbTypes.SQLServer, Server, Database, User, Password)));
    }

    /// <summary>The application's user and admin mode: only a user marked IsAdmin can turn admin mode on.</summary>
    public class __Authentication
    {
        public class UserChangedEventArgs : EventArgs
        {
            public UserChangedEventArgs(__User user) { User = user; }
            public __User User { get; }
        }

        public event EventHandler<UserChangedEventArgs> PermissionsUserChanged;

        /// <summary>
        /// Finds the logged-on user's row in Users, adding it when missing (the first user of an empty table
        /// is made admin), and records the start in Machines and AccessLog when the application uses them.
        /// </summary>
        public __Authentication(__CurrentUserApp app)
        {
            var users = new __UsersTable(app.AppDb);
            string code = Environment.UserName;
            var row = users.GetRow_1D(code);
            if (row == null)
            {
                bool first = users.Db.GetQueryValue_int("SELECT COUNT(*) FROM " + __UsersTable.TABLE) == 0;
                row = users.InsertNewRow(new[] { "UserCode", "UserName", "IsAdmin" }, new object[] { code, code, first });
            }
            User = new __User(users, row);
            if (app.UseMachinesTable) new __MachinesTable(app.AppDb).Register(Info.MachineName);
            if (app.UseAccessLogTable) new __AccessLogTable(app.AppDb).Register(User.UserId, Info.MachineName, app.AppCode);
        }

        public __User User { get; }

        /// <summary>Turns admin mode on or off and announces it; false when the user may not.</summary>
        public bool SetAdminMode(bool active)
        {
            if (active && !User.IsAdmin) return false;
            User.IsAdminModeActive = active;
            PermissionsUserChanged?.Invoke(this, new UserChangedEventArgs(User));
            return true;
        }

        /// <summary>Whether admin mode is on; throwIfNot raises an error saying it is needed.</summary>
        public bool IsAdminModeActive(bool throwIfNot)
        {
            if (!User.IsAdminModeActive && throwIfNot)
                throw new UnauthorizedAccessException("Esta acción necesita el modo administrador");
            return User.IsAdminModeActive;
        }
    }

    /// <summary>
    /// A GS1 Digital Link URL: https://host/01/{GTIN}/10/{lot}?17={yyMMdd}. Cabecera is the scheme and host,
    /// R the other application identifiers as "ai=value" joined by ';'.
    /// </summary>
    public class __GS1DigitalLink
    {
        public __GS1DigitalLink(string url)
        {
            if (!Uri.TryCreate((url ?? "").Trim(), UriKind.Absolute, out var uri)) return;
            Cabecera = uri.GetLeftPart(UriPartial.Authority);
            var segs = uri.AbsolutePath.Split(new[] { '/' }, StringSplitOptions.RemoveEmptyEntries).Select(Uri.UnescapeDataString).ToArray();
            var ais = new System.Collections.Generic.List<string[]>();
            for (int i = segs.Length % 2; i + 1 < segs.Length; i += 2) ais.Add(new[] { segs[i], segs[i + 1] });
            foreach (var q in uri.Query.TrimStart('?').Split(new[] { '&' }, StringSplitOptions.RemoveEmptyEntries))
            {
                int e = q.IndexOf('=');
                if (e > 0) ais.Add(new[] { q.Substring(0, e), Uri.UnescapeDataString(q.Substring(e + 1)) });
            }
            var rest = new System.Collections.Generic.List<string>();
            foreach (var a in ais)
            {
                if (a[0] == "01") Ean13 = a[1].Length == 14 && a[1][0] == '0' ? a[1].Substring(1) : a[1];
                else if (a[0] == "10") Lote = a[1];
                else if (a[0] == "17") FechaCaducidad = a[1];
                else rest.Add(a[0] + "=" + a[1]);
            }
            R = string.Join(";", rest);
            IsProcessedSuccessfully = Ean13.Length > 0 && Lote.Length > 0;
        }

        public bool IsProcessedSuccessfully { get; }
        public string Cabecera { get; } = "";
        public string Ean13 { get; } = "";
        public string Lote { get; } = "";
        public string FechaCaducidad { get; } = "";
        public string R { get; } = "";
    }
}

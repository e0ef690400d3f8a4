using System;
using VALRITO.Data;
using VALRITO.Data.Fixed;
using VALRITO.Data.Model;
using VALRITO.Setup;
using VALRITO.Tools;

namespace VALRITO.App
{
    /// <summary>What an application's setup gives it: the connection to its database.</summary>
    public interface IAppSetup
    {
        IDb AppDb { get; }
    }

    /// <summary>
    /// An application used by the person logged on to the machine: its setup file gives the database (AppDb),
    /// and that person is its user, looked up in the Users table on first use of User or Authentication.
    /// A database without the framework's tables gets them from CreateDbModel().Check().
    /// </summary>
    public class __CurrentUserApp : __SetupApp
    {
        private IAppSetup _setup;
        private __Authentication _authentication;

        public __CurrentUserApp(string appCode, string[] args) : base(appCode, args) { }

        protected virtual IAppSetup CreateAppSetup() => new __SimpleConnectionAppSetup_EN(AppCode, ForcedAppSetupFile);
        protected override __Setup CreateSetup() => ConnectionSetup as __Setup ?? base.CreateSetup();

        public IAppSetup ConnectionSetup => _setup ?? (_setup = CreateAppSetup());
        public IDb AppDb => ConnectionSetup.AppDb;

        public virtual Languages Language => Languages.EN;
        public virtual bool UseMachinesTable => false;
        public virtual bool UseAccessLogTable => false;
        public virtual ITableDefinition GetCompaniesTableDefinition() => null;

        public __Authentication Authentication => _authentication ?? (_authentication = new __Authentication(this));
        public __User User => Authentication.User;

        /// <summary>The model of the database; an application with tables of its own returns its model here.</summary>
        public virtual __CurrentUserDbModel CreateDbModel() => new __CurrentUserDbModel(this);
    }

    /// <summary>The framework's tables (Users, and Machines / AccessLog when the app uses them); derived models add theirs in LoadTables.</summary>
    public class __CurrentUserDbModel : __DbModel
    {
        protected readonly __CurrentUserApp _app;

        public __CurrentUserDbModel(__CurrentUserApp app) : base(app.AppDb)
        {
            _app = app;
        }

        protected virtual bool LoadTables()
        {
            __UsersTable.AddModel(this);
            if (_app.UseMachinesTable) __MachinesTable.AddModel(this);
            if (_app.UseAccessLogTable) __AccessLogTable.AddModel(this);
            return true;
        }

        public override bool Check(ref string[] errors)
        {
            if (_tables.Count == 0) LoadTables();
            return base.Check(ref errors);
        }
    }

    /// <summary>A row of the Users table.</summary>
    public class __User
    {
        internal __User(__UsersTable usersTable, IRow row)
        {
            UsersTable = usersTable;
            Row = row;
        }

        public __UsersTable UsersTable { get; }
        public IRow Row { get; }
        public int UserId => Row.Id;
        public string UserCode => Row.GetValue_s("UserCode");
        public string UserName => Row.GetName;
        public bool IsAdmin => Row.GetDataRow != null && UsersTable.Db.GetValue_bool(Row.GetDataRow["IsAdmin"]);
        public bool IsAdminModeActive { get; internal set; }
    }
}

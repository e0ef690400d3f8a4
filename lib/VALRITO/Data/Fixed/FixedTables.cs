/*
 * Declares three framework tables on top of __MasterTable: users, machines, and a log of
 * application starts. Each class pairs two things. Its constructor builds the table definition
 * used to read and write rows. A static AddModel declares the same table's columns in a __DbModel,
 * so that __DbModel.Check can create the table or add missing columns. Machine and access-log rows
 * are written through the inherited insert and update methods.
 */
using System;
using VALRITO.Data.Model;

namespace VALRITO.Data.Fixed
{
    /// <summary>The framework's users: one row per user code, IsAdmin allowing admin mode.</summary>
    public class __UsersTable : __MasterTable
    {
        public const string TABLE = "Users";

        public __UsersTable(IDb db) : base(TABLE, db, GetTableDef(db.Schema), "") { }

        public static __TableDefinition GetTableDef(IDbSchema dbSchema) =>
            new __TableDefinition(TABLE, "U", "UserId", "UserCode", "UserName", dbSchema.GetSchemaTable, "", "", "CreateDate", "UpdateDate", "CancelationDate", "Notes");

        public static void AddModel(__DbModel model)
        {
            // Empty database and schema make the full name just "[Users]". Naming UserId as the
            // key also marks it primary key when the column is added.
            var t = model.AddTable("", "", TABLE, "UserId");
            // Comes out as "[UserId] int IDENTITY(1,1) NOT NULL PRIMARY KEY": the key forces NOT
            // NULL despite the nullable flag.
            t.AddColumn("UserId", "int", 0, 0, 0, true, null, true, true);
            // Nullable but unique, giving "[UserCode] varchar(50) NULL UNIQUE".
            t.AddColumn("UserCode", "varchar", 50, 0, 0, false, null, true, false, true);
            t.AddColumn("UserName", "varchar", 100);
            // The default is SQL as written, giving "[IsAdmin] bit NULL DEFAULT 0".
            t.AddColumn("IsAdmin", "bit", 0, 0, 0, false, "0");
            t.AddColumn("CreateDate", "datetime");
            t.AddColumn("UpdateDate", "datetime");
            t.AddColumn("CancelationDate", "datetime");
            t.AddColumn("Notes", "text");
        }
    }

    /// <summary>The machines the application has run on, with the date of the last start.</summary>
    public class __MachinesTable : __MasterTable
    {
        public const string TABLE = "Machines";

        public __MachinesTable(IDb db) : base(TABLE, db, new __TableDefinition(TABLE, "M", "MachineId", "MachineName", "MachineName", db.Schema.GetSchemaTable, "", "", "CreateDate", "UpdateDate"), "") { }

        public static void AddModel(__DbModel model)
        {
            var t = model.AddTable("", "", TABLE, "MachineId");
            t.AddColumn("MachineId", "int", 0, 0, 0, true, null, true, true);
            t.AddColumn("MachineName", "varchar", 100, 0, 0, false, null, true, false, true);
            t.AddColumn("CreateDate", "datetime");
            t.AddColumn("UpdateDate", "datetime");
        }

        /// <summary>Adds the machine on its first start, else stamps UpdateDate.</summary>
        public void Register(string machineName)
        {
            // Looks the name up in the definition's first code column. A new name is inserted, and
            // InsertNewRow adds the creation date. An existing row is updated with no columns of
            // its own, so only the definition's update-date column changes.
            var row = GetRow_1D(machineName);
            if (row == null) InsertNewRow(new[] { "MachineName" }, new object[] { machineName });
            else UpdateRow(row.Id, new string[0], new object[0]);
        }
    }

    /// <summary>One row per start of an application by a user on a machine.</summary>
    public class __AccessLogTable : __MasterTable
    {
        public const string TABLE = "AccessLog";

        public __AccessLogTable(IDb db) : base(TABLE, db, new __TableDefinition(TABLE, "AL", "AccessLogId", "", "", db.Schema.GetSchemaTable, "", "", "AccessDate"), "") { }

        public static void AddModel(__DbModel model)
        {
            var t = model.AddTable("", "", TABLE, "AccessLogId");
            t.AddColumn("AccessLogId", "int", 0, 0, 0, true, null, true, true);
            t.AddColumn("AccessDate", "datetime");
            // Adds a REFERENCES clause to Users.UserId while the column stays nullable.
            t.AddColumn("UserId", "int", 0, 0, 0, false, null, true, false, false, __UsersTable.TABLE, "UserId");
            t.AddColumn("MachineName", "varchar", 100);
            t.AddColumn("AppCode", "varchar", 50);
        }

        /// <summary>
        /// Returns the inserted row read back by its new identity.
        /// </summary>
        public IRow Register(int userId, string machineName, string appCode) =>
            InsertNewRow(new[] { "UserId", "MachineName", "AppCode" }, new object[] { userId, machineName, appCode });
    }
}

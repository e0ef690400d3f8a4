/*
 * Runs the data layer against a live SQL Server whose address comes from an environment variable.
 * Each test first drops its own table, ignoring the error if it is missing, then recreates it, so
 * a run never depends on leftovers from an earlier one. The tests cover plain reads and scalar
 * queries, inserts, updates and deletes through __MasterTable, ordering and navigation by a
 * filter, schema creation through __DbModel, SQL literal quoting, and how failing statements are
 * reported.
 */
using System;
using System.Linq;
using DbConnectorSqlServer;
using VALRITO.Data;
using VALRITO.Data.Model;
using Xunit;

namespace VALRITO.Tests
{
    /// <summary>The data layer against the SQL Server stand-in at SQLSERVER_TEST_ADDRESS (default 127.0.0.1,1433).</summary>
    public class DataTests
    {
        /// <summary>
        /// Falls back to the local default instance on port 1433 when the variable is unset.
        /// </summary>
        public static string Address => Environment.GetEnvironmentVariable("SQLSERVER_TEST_ADDRESS") ?? "127.0.0.1,1433";

        /// <summary>
        /// Builds the connection string from the connector's type, the address, the given database
        /// and a fixed login.
        /// </summary>
        public static IDb NewDb(string database) =>
            new SqlServerCnn(Db.GetConnectionString(SqlServerCnn.DbType, Address, database, "sa", "Test.1234"));

        /// <summary>
        /// xUnit creates a new class instance for every test, so each test gets its own connection
        /// object.
        /// </summary>
        private readonly IDb _db = NewDb("ValritoTests");

        /// <summary>
        /// Recreates a pages table with an identity key plus code, name, order and date columns,
        /// and returns a master table over it. The column names passed to the definition must match
        /// the CREATE statement.
        /// </summary>
        private __MasterTable NewPages(string table)
        {
            // Passing false makes a failing statement return -1 instead of throwing, as the last
            // test checks, so this works even when the table does not exist yet.
            _db.Execute("DROP TABLE " + table, false);
            _db.Execute($"CREATE TABLE {table} (PageId int IDENTITY(1,1) PRIMARY KEY, FormId int, PageCode varchar(15), PageName varchar(50), PageOrder int, CreateDate datetime, UpdateDate datetime)");
            var def = new __TableDefinition(table, "P", "PageId", "PageCode", "PageName", _db.Schema.GetSchemaTable, "PageOrder", "", "CreateDate", "UpdateDate");
            return new __MasterTable(table, _db, def, "");
        }

        [Fact]
        public void ReadsATable()
        {
            _db.Execute("DROP TABLE T_Read", false);
            _db.Execute("CREATE TABLE T_Read (Id int, Name varchar(20))");
            _db.Execute("INSERT INTO T_Read (Id, Name) VALUES (1, 'one'), (2, 'two')");
            var t = _db.GetDataTable("SELECT Id, Name FROM T_Read ORDER BY Id", "Table", DataTableMethods.FillSchemaAndData, System.Data.CommandBehavior.CloseConnection);
            Assert.Equal(new[] { "one", "two" }, t.Rows.Cast<System.Data.DataRow>().Select(r => _db.GetValue_s(r["Name"])));
            Assert.Equal(2, _db.GetQueryValue_int("SELECT MAX(Id) FROM T_Read"));
        }

        [Fact]
        public void MasterTableInsertsUpdatesDeletes()
        {
            var pages = NewPages("T_Crud");
            // No PageOrder is supplied, yet the test expects the new row to get order 1.
            var row = pages.InsertNewRow(new[] { "FormId", "PageCode", "PageName" }, new object[] { 1, "P1", "First" }, true, true, false);
            Assert.Equal("P1", row.CodesJoin());
            Assert.Equal(1, row.GetOrder);
            Assert.True(pages.UpdateRow(row.Id, new[] { "PageName" }, new object[] { "Renamed" }));
            // Invalidate is called before GetName, which is then expected to return the updated
            // name rather than the value read at insert time.
            row.Invalidate();
            Assert.Equal("Renamed", row.GetName);
            Assert.True(pages.DeleteRow(row.Id));
            Assert.Null(pages.GetRow(row.Id));
        }

        [Fact]
        public void NavigatesAndRenumbersOrder()
        {
            var pages = NewPages("T_Nav");
            // Orders 10, 20 and 30 are spaced apart so that the renumbering below has a visible
            // effect.
            foreach (var (code, order) in new[] { ("A", 10), ("B", 20), ("C", 30) })
                pages.InsertNewRow(new[] { "FormId", "PageCode", "PageOrder" }, new object[] { 7, code, order });
            // Renumbers the rows matching the filter in their current order: A, B, C go from 10,
            // 20, 30 to 1, 2, 3, which the next assertion checks for A.
            pages.SetOrder("FormId=7");
            var first = pages.GetFirstRow("FormId=7");
            Assert.Equal(("A", 1), (first.CodesJoin(), first.GetOrder));
            var second = pages.GetNextRow(first, "FormId=7");
            Assert.Equal("B", second.CodesJoin());
            Assert.Equal("C", pages.GetLastRow("FormId=7").CodesJoin());
            Assert.Null(pages.GetPreviousRow(first, "FormId=7"));

            // Moves B up one place within its FormId group: B goes from 2 to 1 and becomes the
            // first row, and A moves behind it.
            Assert.True(pages.SetOrder(second, true, "FormId"));
            Assert.Equal(1, second.GetOrder);
            Assert.Equal("B", pages.GetFirstRow("FormId=7").CodesJoin());
        }

        [Fact]
        public void StructureCheckCreatesThenFindsTheModel()
        {
            _db.Execute("DROP TABLE T_Model", false);
            var model = new __DbModel(_db);
            var t = model.AddTable("", "", "T_Model", "ModelId");
            t.AddColumn("ModelId", "int", 0, 0, 0, true, null, true, true);
            t.AddColumn("ModelCode", "varchar", 15, 0, 0, false, null, true, false, true);
            t.AddColumn("Color", "long");
            // The first Check is expected to create T_Model from the declared columns, since the
            // table was dropped above.
            Assert.True(model.Check());

            // Adding Size after the table exists makes the second Check alter it. The schema must
            // then list all four columns in declaration order, and a third Check with nothing left
            // to change must still succeed.
            t.AddColumn("Size", "Decimal", 0, 5, 2);
            Assert.True(model.Check());
            var schema = _db.Schema.GetSchemaTable("T_Model");
            Assert.Equal(new[] { "ModelId", "ModelCode", "Color", "Size" }, schema.Columns.Cast<System.Data.DataColumn>().Select(c => c.ColumnName));
            Assert.True(model.Check());
        }

        [Fact]
        public void ToSqlQuotingSurvivesAQuote()
        {
            // The text holds both single and double quotes, so a round trip through a SELECT shows
            // that ToSql escapes the single quotes that delimit the literal.
            const string text = "O'Brien's \"desk\"";
            Assert.Equal(text, _db.GetQueryValue_s("SELECT " + _db.ToSql(text)));
        }

        [Fact]
        public void FailingStatementRaisesAnError()
        {
            // GetDataTable has no ignore-errors flag and is expected to throw, while Execute with
            // false reports the failure as -1.
            Assert.ThrowsAny<Exception>(() => _db.GetDataTable("SELECT * FROM No_Such_Table"));
            Assert.Equal(-1, _db.Execute("UPDATE No_Such_Table SET X=1", false));
        }
    }
}

//+CodeGen.NET.BeginRegion File: Tables/PagesTable
using System.Data;

using VALRITO.Data;
using VALRITO.Data.Model;
using VALRITO.Data.Fixed;
using VALRITO.App;

using FenraNex;

namespace FenraNex.Tables
{
    /// <summary>
    /// Tabla 'PagesTable'
    /// </summary>
    public class __PagesTable: VALRITO.Data.__MasterTable
    {
        /// <summary>
        /// Wraps the "Pages" table; its methods scope pages to a form through their FormId column.
        /// </summary>
        public __PagesTable(VALRITO.Data.IDb db): base("Pages", db, GetPagesTableDef(db.Schema), "")
        { }

//+CodeGen.NET.Begin NavMethods
//+CodeGen.NET.End NavMethods

        #region Utilities

        public IRow GetFirstPage(IRow form)
        {
            // Each of the four navigation methods passes the framework a FormId filter, so first,
            // last, next and previous are chosen among that form's pages only. form must not be
            // null, since form.Id is read directly.
            return GetFirstRow(string.Format("FormId={0}", form.Id), "*");
        }
        public IRow GetLastPage(IRow form)
        {
            return GetLastRow(string.Format("FormId={0}", form.Id), "*");
        }
        public IRow GetNextPage(IRow form, IRow page)
        {
            return this.GetNextRow(page, string.Format("FormId={0}", form.Id));
        }
        public IRow GetPreviousPage(IRow form, IRow page)
        {
            return this.GetPreviousRow(page, string.Format("FormId={0}", form.Id));
        }

        public int GetFormPagesCount(IRow formRow)
        {
            // Only the id column is fetched, because the rows are only counted; a null formRow
            // gives a null table and so a count of 0.
            DataTable dTable = GetFormPages(formRow, this.TableDefinition.IdColumn);
            if (dTable == null) return 0;
            return dTable.Rows.Count;
        }

        /// <summary>
        /// Unlike the navigation methods, a null formRow returns null instead of throwing. The
        /// columns text is placed directly into the SELECT list, e.g. "*" or an id column name.
        /// </summary>
        public DataTable GetFormPages(IRow formRow, string columns="*")
        {
            if (formRow == null) return null;

            // Pages are sorted by the definition's order column and then its code column, e.g.
            // form 3 yields "... WHERE FormId=3 ORDER BY" followed by those two columns.
            string sql = string.Format("SELECT {0} FROM {1} WHERE FormId={2} ORDER BY {3},{4}", columns, this.TableDefinition.TableName, formRow.Id, this.TableDefinition.OrderColumn, this.TableDefinition.CodeColumns);
            // CloseConnection ties the connection's lifetime to the command's reader.
            return Db.GetDataTable(sql, "Table", DataTableMethods.FillSchemaAndData, CommandBehavior.CloseConnection);
        }

        #endregion

        public static VALRITO.Data.__TableDefinition GetPagesTableDef(VALRITO.Data.Model.IDbSchema dbSchema)
        {
            return new VALRITO.Data.__TableDefinition("Pages", "P", "PageId", "PageCode", "PageName", dbSchema.GetSchemaTable, "PageOrder", "", "CreateDate", "UpdateDate", "CancelationDate", "Notes", "CreateUserId", "UpdateUserId", "CancelationUserId", "BlockDate", "BlockUserId");

        }


    }



}
//-CodeGen.NET.EndRegion

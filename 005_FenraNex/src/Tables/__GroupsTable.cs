//+CodeGen.NET.BeginRegion File: Tables/GroupsTable
using System.Data;

using VALRITO.Data;
using VALRITO.Data.Model;
using VALRITO.Data.Fixed;
using VALRITO.App;

using FenraNex;

namespace FenraNex.Tables
{
    /// <summary>
    /// Tabla 'GroupsTable'
    /// </summary>
    public class __GroupsTable: VALRITO.Data.__MasterTable
    {
        public __GroupsTable(VALRITO.Data.IDb db): base("Groups", db, GetGroupsTableDef(db.Schema), "")
        { }

        /// <summary>
        /// Builds an OR-chain matching groupId and, when includeChilds is set, every descendant
        /// reached through ParentGroupId, running one query per group visited. Example with
        /// columnName "F.GroupId": if group 5 has children 7 and 8, and 7 has child 9, the result
        /// is "F.GroupId=5 OR F.GroupId=7 OR F.GroupId=9 OR F.GroupId=8".
        /// </summary>
        public string GetGroupFilter(string columnName, int groupId, bool includeChilds)
        {
            // A zero or negative id yields an empty filter, which GetFormsQuery takes to mean no
            // group restriction.
            if (groupId <= 0) return string.Empty;

            string filter = string.Format("{0}={1}", columnName, groupId);

            // The child query does not test CancelationDate, so canceled child groups are still
            // included.
            if (includeChilds)
            {
                // Try to add child groups
                string sql = string.Format("SELECT GroupId FROM Groups WHERE ParentGroupId={0}", groupId);
                DataTable dataTable = Db.GetDataTable(sql, "Table", DataTableMethods.FillSchemaAndData, CommandBehavior.CloseConnection);
                if (dataTable != null)
                {
                    foreach (DataRow dRow in dataTable.Rows)
                    {
                        int value = Db.GetValue_int(dRow["GroupId"]);
                        // Each child's whole subtree is appended before the next sibling, which
                        // gives the depth-first order shown in the example above.
                        filter += " OR " + GetGroupFilter(columnName, value, true);
                    }
                }
            }

            return filter;
        }

        public static VALRITO.Data.__TableDefinition GetGroupsTableDef(VALRITO.Data.Model.IDbSchema dbSchema)
        {
            return new VALRITO.Data.__TableDefinition("Groups", "G", "GroupId", "GroupCode", "GroupName", dbSchema.GetSchemaTable, "GroupOrder", "ParentGroupId", "CreateDate", "UpdateDate", "CancelationDate", "Notes", "CreateUserId", "UpdateUserId", "CancelationUserId", "BlockDate", "BlockUserId");

        }


    }



}
//-CodeGen.NET.EndRegion

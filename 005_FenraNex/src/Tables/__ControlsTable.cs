//+CodeGen.NET.BeginRegion File: Tables/ControlsTable
using System;
using System.Data;

using VALRITO.Data;
using VALRITO.Data.Model;
using VALRITO.Data.Fixed;
using VALRITO.App;

using FenraNex;

namespace FenraNex.Tables
{
    /// <summary>
    /// Tabla 'Controls'
    /// </summary>
    public class __ControlsTable: VALRITO.Data.__MasterTable
    {
        /// <summary>
        /// Binds the wrapper to the "Controls" table, with its definition built from db.Schema; db
        /// must not be null because Schema is read before the base constructor runs.
        /// </summary>
        public __ControlsTable(VALRITO.Data.IDb db): base("Controls", db, GetControlsTableDef(db.Schema), "")
        { }
//+CodeGen.NET.Begin DataTable
//+CodeGen.NET.End DataTable

        #region Insert row

        /// <summary>
        /// Adds a new user control
        /// </summary>
        /// <param name="pageRow"></param>
        /// <param name="controlType"></param>
        /// <param name="controlCode"></param>
        /// <param name="controlName"></param>
        /// <param name="parentControlId"></param>
        /// <returns></returns>
        /// <remarks>
        /// <code> new __ControlsTable(App.AppDb).AddControl(pageRow, ControlsTypes.Panel, "Panel1", "Panel1"); </code>
        /// </remarks>
        public IRow AddControl(IRow pageRow, ControlsTypes controlType, string controlCode, string controlName, int parentControlId=0)
        {
            // Checked first because pageRow.Id is read below, and every new control must belong to
            // a page.
            if (pageRow == null) throw new Exception("PageRow is null");

            // The name and value arrays are paired by position, so they must keep the same order
            // and length. The control type is stored by its enum name, e.g. ControlsTypes.Panel
            // becomes "Panel", which GetControlType reverses. When no parent is given, the
            // parentControlId default of 0 is written as is.
            IRow retValue =  InsertNewRow
                    (
                     new string[] { "PageId", "ControlType", "ControlCode", "ControlName", "ParentControlId" },
                     new object[] { pageRow.Id, controlType.ToString(), controlCode, controlName, parentControlId },
                     true, false, false
                    );

            return retValue;

        }

        #endregion


        public ControlsTypes GetControlType(string controlType)
        {
            // Enum.Parse here is case-sensitive and throws ArgumentException for text that names
            // no member, e.g. "panel". It also accepts numeric text, so "2" returns Label.
            return (ControlsTypes)Enum.Parse(typeof(ControlsTypes), controlType);
        }

        public static VALRITO.Data.__TableDefinition GetControlsTableDef(VALRITO.Data.Model.IDbSchema dbSchema)
        {
            // Static so that __SymeNexDbModel can declare the table from these same table and
            // column names; changing them here changes the declared schema too.
            return new VALRITO.Data.__TableDefinition("Controls", "C", "ControlId", "ControlCode", "ControlName", dbSchema.GetSchemaTable, "ControlOrder", "", "CreateDate", "UpdateDate", "CancelationDate", "Notes", "CreateUserId", "UpdateUserId", "CancelationUserId", "BlockDate", "BlockUserId");

        }


    }



}
//-CodeGen.NET.EndRegion

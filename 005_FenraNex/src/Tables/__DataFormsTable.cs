//+CodeGen.NET.BeginRegion File: Tables/DataFormsTable

using VALRITO.Data;
using VALRITO.Data.Model;
using VALRITO.Data.Fixed;
using VALRITO.App;

using FenraNex;

namespace FenraNex.Tables
{
    /// <summary>
    /// Tabla 'DataFormsTable'
    /// </summary>
    public class __DataFormsTable: VALRITO.Data.__MasterTable
    {
        /// <summary>
        /// Wraps the "Forms" table, so the class name and the SQL table name differ; the definition
        /// comes from GetDataFormsTableDef on the connected schema.
        /// </summary>
        public __DataFormsTable(VALRITO.Data.IDb db): base("Forms", db, GetDataFormsTableDef(db.Schema), "")
        { }

        /// <summary>
        /// Static so that __SymeNexDbModel reads the same table, id, code, name and order column
        /// names when it declares Forms.
        /// </summary>
        public static VALRITO.Data.__TableDefinition GetDataFormsTableDef(VALRITO.Data.Model.IDbSchema dbSchema)
        {
            return new VALRITO.Data.__TableDefinition("Forms", "F", "FormId", "FormCode", "FormName", dbSchema.GetSchemaTable, "FormOrder", "", "CreateDate", "UpdateDate", "CancelationDate", "Notes", "CreateUserId", "UpdateUserId", "CancelationUserId", "BlockDate", "BlockUserId");

        }


    }



}
//-CodeGen.NET.EndRegion

//+CodeGen.NET.BeginRegion File: Tables/DataSourcesTable

using VALRITO.Data;
using VALRITO.Data.Model;
using VALRITO.Data.Fixed;
using VALRITO.App;

using FenraNex;

namespace FenraNex.Tables
{
    /// <summary>
    /// Tabla 'DataSourcesTable'
    /// </summary>
    public class __DataSourcesTable: VALRITO.Data.__MasterTable
    {
        /// <summary>
        /// Wraps the "DataSources" table, using the definition built from the connected database's
        /// schema.
        /// </summary>
        public __DataSourcesTable(VALRITO.Data.IDb db): base("DataSources", db, GetDataSourcesTableDef(db.Schema), "")
        { }

        public static VALRITO.Data.__TableDefinition GetDataSourcesTableDef(VALRITO.Data.Model.IDbSchema dbSchema)
        {
            // Unlike Forms, Pages and Controls, the order-column argument is empty, and the
            // database model declares no order column for DataSources either.
            return new VALRITO.Data.__TableDefinition("DataSources", "DS", "DataSourceId", "DataSourceCode", "DataSourceName", dbSchema.GetSchemaTable, "", "", "CreateDate", "UpdateDate", "CancelationDate", "Notes", "CreateUserId", "UpdateUserId", "CancelationUserId", "BlockDate", "BlockUserId");

        }


    }



}
//-CodeGen.NET.EndRegion

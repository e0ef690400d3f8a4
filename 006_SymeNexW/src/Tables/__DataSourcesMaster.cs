/*
 * Master over the data sources table on the shared connection, adding nothing to its base.
 */
using StrMaestroDX;

namespace SymeNexW.Tables
{
    public class __DataSourcesMaster : __Maestro
    {
        public __DataSourcesMaster(__SDF sdf)
            : base(sdf.Cnx, sdf.DataSourcesTable, 300)
        {

        }
    }
}

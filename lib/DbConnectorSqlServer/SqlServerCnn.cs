using System.Data.Common;
using System.Data.SqlClient;
using VALRITO.Data;

namespace DbConnectorSqlServer
{
    /// <summary>The SQL Server connector of the data layer, on System.Data.SqlClient.</summary>
    public class SqlServerCnn : Db
    {
        public static DbTypes DbType => DbTypes.SQLServer;

        public SqlServerCnn(string connectionString) : base(connectionString) { }

        protected override DbProviderFactory Factory => SqlClientFactory.Instance;
        protected override string ServerDateTimeSql => "SELECT GETDATE()";
        public override string WithNoLockString => " WITH (NOLOCK)";

        /// <summary>The Service Broker GUID of the connected database, which tells one database from another.</summary>
        public override string SqlServer_ServiceBrokerGuid() =>
            GetQueryValue_s("SELECT service_broker_guid FROM sys.databases WHERE name = DB_NAME()");
    }
}

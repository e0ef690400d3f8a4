// Stands in for the a3ERP automation component (the COM server "a3ERPActiveX", which needs the ERP itself installed):
// the interop types the suite calls, working on the ERP's system and company databases in the SQL Server stand-in
// (server from the setting A3ERP_SQL_SERVER, default 127.0.0.1,1433; schema and seed in a3erp.sql beside this file).
// This file: the link (login against the system database, active company, connections) and the shared session.
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using System.Globalization;
using System.Linq;

namespace a3ERPActiveX
{
    public enum EstadoEnlace { eEnlaceNoActiva, eEnlaceActiva, eEnlaceConectada }

    public interface Enlace
    {
        string EmpresaActiva { get; }
        string Usuario { get; }
        EstadoEnlace Estado { get; }
        string Conexion { get; }
        string ConexionSistema { get; }
        bool VerBarraDeProgreso { get; set; }
        bool RaiseOnException { get; set; }
        bool bError { get; }
        int nError { get; }
        string sMensaje { get; }
        object ParamConexion(string empresa);
        object ListaMaestros();
        object Empresas();
        string Versiona3ERP();
        bool LoginUsuario(string usuario, string password);
        void Iniciar(string empresa);
        void Acabar();
        void CerrarVentanas();
        bool SelecEmpresaActiva();
        bool SelecEmpresa();
        void EliminarRecordatorioClave();
    }

    /// <summary>
    /// The link of one program to the ERP: a user logged in (Conectada) and, once started, an active company (Activa).
    /// The other objects (masters, documents, windows) work on the link that logged in or started last.
    /// </summary>
    public class EnlaceClass : Enlace
    {
        internal const string SystemDb = "A3ERP$SISTEMA";
        internal static string Server => Environment.GetEnvironmentVariable("A3ERP_SQL_SERVER") ?? "127.0.0.1,1433";
        internal static EnlaceClass Current;
        static string _lastCompany;

        string _password = "", _database = "";
        int _idEmpresa;

        public string EmpresaActiva { get; private set; } = "";
        public string Usuario { get; private set; } = "";
        public EstadoEnlace Estado => EmpresaActiva != "" ? EstadoEnlace.eEnlaceActiva : Usuario != "" ? EstadoEnlace.eEnlaceConectada : EstadoEnlace.eEnlaceNoActiva;
        public string Conexion => EmpresaActiva == "" ? "" : $"Data Source={Server};Initial Catalog={_database}";
        public string ConexionSistema => Usuario == "" ? "" : $"Data Source={Server};Initial Catalog={SystemDb}";
        public bool VerBarraDeProgreso { get; set; } = true;
        public bool RaiseOnException { get; set; }
        public bool bError { get; private set; }
        public int nError { get; private set; }
        public string sMensaje { get; private set; } = "";

        internal Db SystemData => new Db(SystemDb, Usuario, _password);
        internal Db CompanyData => EmpresaActiva == "" ? throw new Exception("No hay ninguna empresa iniciada") : new Db(_database, Usuario, _password);

        /// <summary>Runs an operation: a failure is thrown when RaiseOnException, else kept in bError/nError/sMensaje.</summary>
        internal T Run<T>(Func<T> work)
        {
            bError = false; nError = 0; sMensaje = "";
            try { return work(); }
            catch (Exception ex) when (!RaiseOnException)
            {
                bError = true; nError = 1; sMensaje = ex.Message;
                return default;
            }
        }

        internal void Run(Action work) => Run(() => { work(); return true; });

        /// <summary>The link the masters and documents work on: the last one that logged in or started a company.</summary>
        internal static EnlaceClass Session => Current ?? throw new Exception("a3ERP: no hay ningún enlace iniciado");

        public bool LoginUsuario(string usuario, string password) => Run(() =>
        {
            var users = new Db(SystemDb, usuario, password).Value("SELECT COUNT(*) FROM USUARIOS WHERE USUARIO=@p0 AND CLAVE=@p1", usuario, password ?? "");
            if (Convert.ToInt32(users) == 0) return false;
            Usuario = usuario;
            _password = password ?? "";
            Current = this;
            return true;
        });

        /// <summary>The user's companies (id, name, database); name filters when given.</summary>
        DataTable Companies(string name = null) => SystemData.Table(
            "SELECT E.IDEMPRESA, E.DESCRIPCION, E.DATABASENAME FROM EMPRESAS E JOIN __EMPRESASUSUARIO EU ON EU.IDEMP=E.IDEMPRESA " +
            "WHERE EU.USUARIO=@p0" + (name == null ? "" : " AND E.DESCRIPCION=@p1") + " ORDER BY E.DESCRIPCION",
            name == null ? new object[] { Usuario } : new object[] { Usuario, name });

        public void Iniciar(string empresa) => Run(() =>
        {
            if (Usuario == "") throw new Exception("a3ERP: no hay ningún usuario conectado");
            var t = Companies(empresa ?? "");
            if (t.Rows.Count == 0) throw new Exception($"La empresa '{empresa}' no existe o el usuario {Usuario} no tiene acceso");
            _idEmpresa = Convert.ToInt32(t.Rows[0][0]);
            EmpresaActiva = _lastCompany = t.Rows[0][1].ToString();
            _database = t.Rows[0][2].ToString();
            Current = this;
        });

        public void Acabar() => Run(() => { EmpresaActiva = ""; _database = ""; });

        /// <summary>[0..6]: company, its id, system database, system server, company server, company database, user.</summary>
        public object ParamConexion(string empresa) => Run(() =>
        {
            var t = Companies(string.IsNullOrWhiteSpace(empresa) ? EmpresaActiva : empresa);
            if (t.Rows.Count == 0) throw new Exception($"La empresa '{empresa}' no existe");
            return new object[] { t.Rows[0][1], t.Rows[0][0], SystemDb, Server, Server, t.Rows[0][2], Usuario };
        });

        /// <summary>[0] the count, then one entry a master: its name and its table.</summary>
        public object ListaMaestros() => Run(() =>
            new object[] { MaestroClass.Masters.Count }.Concat(MaestroClass.Masters.Select(m => (object)new object[] { m.Key, m.Value.Table })).ToArray());

        /// <summary>[0] the count, then the names of the companies the user may open.</summary>
        public object Empresas() => Run(() =>
        {
            var names = Companies().Rows.Cast<DataRow>().Select(r => r[1]).ToArray();
            return new object[] { names.Length }.Concat(names).ToArray();
        });

        public string Versiona3ERP() => "14.0";

        public void CerrarVentanas() => Ventana.CerrarTodas();

        /// <summary>Starts the company last started on this machine (the first of the user's when none was).</summary>
        public bool SelecEmpresaActiva() => Run(() =>
        {
            string empresa = _lastCompany ?? Companies().Rows.Cast<DataRow>().Select(r => r[1].ToString()).FirstOrDefault();
            if (empresa == null) return false;
            Iniciar(empresa);
            return EmpresaActiva != "";
        });

        /// <summary>The company picker: starts the company chosen; false when cancelled.</summary>
        public bool SelecEmpresa() => Run(() =>
        {
            var chosen = Ventana.Elegir("Selección de empresa", Companies(), "DESCRIPCION", false);
            if (chosen == null || chosen.Length == 0) return false;
            Iniciar(chosen[0]);
            return EmpresaActiva != "";
        });

        /// <summary>This stand-in keeps no remembered password between sessions, so there is none to forget.</summary>
        public void EliminarRecordatorioClave() { }
    }

    /// <summary>One ERP database in the SQL Server stand-in; values always go in as parameters.</summary>
    internal class Db
    {
        readonly string _cs;

        public Db(string database, string user, string password)
        {
            _cs = new SqlConnectionStringBuilder { DataSource = EnlaceClass.Server, InitialCatalog = database, UserID = user ?? "", Password = password ?? "" }.ConnectionString;
        }

        public T With<T>(Func<SqlConnection, SqlTransaction, T> work)
        {
            using (var cn = new SqlConnection(_cs))
            {
                cn.Open();
                using (var tr = cn.BeginTransaction())
                {
                    var r = work(cn, tr);
                    tr.Commit();
                    return r;
                }
            }
        }

        public static SqlCommand Command(SqlConnection cn, SqlTransaction tr, string sql, object[] values)
        {
            var cmd = new SqlCommand(sql, cn, tr);
            for (int i = 0; i < values.Length; i++) cmd.Parameters.AddWithValue("@p" + i, values[i] ?? DBNull.Value);
            return cmd;
        }

        public DataTable Table(string sql, params object[] values) => With((cn, tr) =>
        {
            var t = new DataTable();
            using (var a = new SqlDataAdapter(Command(cn, tr, sql, values))) a.Fill(t);
            return t;
        });

        public DataRow Row(string sql, params object[] values) => Table(sql, values).Rows.Cast<DataRow>().FirstOrDefault();
        public object Value(string sql, params object[] values) => With((cn, tr) => Command(cn, tr, sql, values).ExecuteScalar());
        public int Execute(string sql, params object[] values) => With((cn, tr) => Command(cn, tr, sql, values).ExecuteNonQuery());

        /// <summary>Converts a value handed to the ERP to the type of its column (dates as dd/MM/yyyy text too); null stays null.</summary>
        public static object ToColumn(DataColumn c, object v)
        {
            if (v == null || v == DBNull.Value) return DBNull.Value;
            if (v is string s)
            {
                if (c.DataType == typeof(string)) return s;
                if (s.Trim() == "") return DBNull.Value;
                if (c.DataType == typeof(DateTime))
                    return DateTime.TryParseExact(s.Trim(), new[] { "dd/MM/yyyy", "dd/MM/yyyy HH:mm:ss" }, CultureInfo.InvariantCulture, DateTimeStyles.None, out var d) ? d : DateTime.Parse(s, CultureInfo.CurrentCulture);
                if (c.DataType == typeof(bool)) return new[] { "1", "-1", "true", "s", "si", "sí", "t" }.Contains(s.Trim().ToLowerInvariant());
            }
            return Convert.ChangeType(v, c.DataType, CultureInfo.CurrentCulture);
        }
    }
}

// Stands in for the a3ERP automation component (see Enlace.cs). This file: the documents (invoices, orders), built
// header and lines in memory and written to the company database with their totals worked out from the lines.
using System;
using System.Collections.Generic;
using System.Data;
using System.Linq;

namespace a3ERPActiveX
{
    public interface Factura
    {
        bool ValidarArtBloqueado { get; set; }
        bool ValidarPrecios { get; set; }
        bool AvisarCentroCosteCabecera { get; set; }
        bool AvisarStock { get; set; }
        bool AvisarRiesgo { get; set; }
        bool OmitirMensajes { get; set; }
        void Iniciar();
        void Nuevo(string fecha, string codTercero, bool esCompra, bool esContable, bool repercusionesContables, bool generarCartera);
        void Modifica(decimal idFactura, bool esCompra);
        decimal Anade();
        decimal AnadeComoBorrador();
        void Cancela();
        void Acabar();
        string get_AsStringCab(string campo);
        int get_AsIntegerCab(string campo);
        double get_AsFloatCab(string campo);
        bool get_AsBooleanCab(string campo);
        void set_AsStringCab(string campo, string valor);
        void set_AsIntegerCab(string campo, int valor);
        void set_AsFloatCab(string campo, double valor);
        void set_AsBooleanCab(string campo, bool valor);
        void NuevaLinea();
        void set_AsStringLin(string campo, string valor);
        void set_AsFloatLin(string campo, double valor);
        void AnadirDetalle(double unidades, string numSerie, string lote, string ubicacion, string caducidad);
        void AnadirLinea();
    }

    public interface Pedido
    {
        bool ValidarArtBloqueado { get; set; }
        bool ValidarPrecios { get; set; }
        bool AvisarCentroCosteCabecera { get; set; }
        bool AvisarRiesgo { get; set; }
        bool OmitirMensajes { get; set; }
        void Iniciar();
        void Cancela();
        decimal Anade();
        void Acabar();
        void set_AsStringCab(string campo, string valor);
        void set_AsIntegerCab(string campo, int valor);
        void set_AsFloatCab(string campo, double valor);
        void set_AsBooleanCab(string campo, bool valor);
    }

    public class FacturaClass : Documento, Factura { public FacturaClass() : base("FAC") { } }

    public class PedidoClass : Documento, Pedido { public PedidoClass() : base("PED") { } }

    public class AlbaranClass : Documento { public AlbaranClass() : base("ALB") { } }

    public class OfertaClass : Documento { public OfertaClass() : base("OFE") { } }

    /// <summary>
    /// A purchase or sale document of one kind (OFE, PED, ALB, FAC, DEP): header CABE{kind}{C|V} with id ID{kind}{C|V},
    /// lines in its line table with NUMLIN{kind}. Lines take their article's description and the header's VAT type
    /// when not given; the base is units x price less the discounts; Anade writes header and lines at once, and for a new
    /// invoice with accounting effects (repercusionesContables) its journal entry, whose number goes to NUMAPUNTE.
    /// </summary>
    public abstract class Documento
    {
        internal static readonly Dictionary<string, string> LineTables = new Dictionary<string, string>
        {
            { "OFE", "LINEOFER" }, { "PED", "LINEPEDI" }, { "ALB", "LINEALBA" }, { "FAC", "LINEFACT" }, { "DEP", "__LINEDEP" },
        };

        readonly string _kind;
        bool _compra, _cartera, _contabilizar, _started;
        decimal _id;
        DataTable _header, _lines;
        DataRow _line;

        protected Documento(string kind) { _kind = kind; }

        internal static string HeaderTable(string kind, bool compra) => (kind == "DEP" ? "__CABEDEP" : "CABE" + kind) + (compra ? "C" : "V");
        internal static string IdColumn(string kind, bool compra) => "ID" + kind + (compra ? "C" : "V");

        public bool ValidarArtBloqueado { get; set; }
        public bool ValidarPrecios { get; set; }
        /// <summary>
        /// AvisarCentroCosteCabecera, AvisarStock, AvisarRiesgo and OmitirMensajes are only stored
        /// in this stub, and nothing reads them. The real component uses these flags to decide
        /// which warnings it raises or suppresses while the document is built.
        /// </summary>
        public bool AvisarCentroCosteCabecera { get; set; }
        public bool AvisarStock { get; set; }
        public bool AvisarRiesgo { get; set; }
        public bool OmitirMensajes { get; set; }

        static EnlaceClass Session => EnlaceClass.Session;
        static Db Data => Session.CompanyData;
        string Side => _compra ? "PRO" : "CLI";
        string IdCol => IdColumn(_kind, _compra);

        public void Iniciar() => Session.Run(() => { _ = Data; _started = true; _header = null; _line = null; });

        /// <summary>Empty header and lines of the document's tables; the header's row is the only one.</summary>
        void Start(bool compra, decimal id)
        {
            if (!_started) throw new Exception("El documento no está iniciado");
            _compra = compra;
            _id = id;
            _header = Data.Table($"SELECT * FROM {HeaderTable(_kind, compra)} WHERE {IdCol}=@p0", id);
            _lines = Data.Table($"SELECT * FROM {LineTables[_kind]} WHERE {IdCol}=@p0 ORDER BY NUMLIN{_kind}", id);
            _header.TableName = HeaderTable(_kind, compra);
            _lines.TableName = LineTables[_kind];
            if (_header.Rows.Count == 0)
            {
                if (id != 0) throw new Exception($"No existe el documento {id} en {HeaderTable(_kind, compra)}");
                _header.Rows.Add(_header.NewRow());
            }
        }

        DataRow Header => _header?.Rows[0] ?? throw new Exception("El documento no tiene cabecera (falta Nuevo o Modifica)");

        static DataColumn Column(DataTable t, string campo) => t.Columns[campo ?? ""] ?? throw new Exception($"El campo {campo} no existe en {t.TableName}");

        /// <summary>A new document of the supplier (purchase) or customer (sale) on that date (dd/MM/yyyy), with its data.</summary>
        public void Nuevo(string fecha, string codTercero, bool esCompra, bool esContable, bool repercusionesContables, bool generarCartera) => Session.Run(() =>
        {
            Start(esCompra, 0);
            string table = esCompra ? "PROVEED" : "CLIENTES";
            var tercero = Data.Table($"SELECT * FROM {table} WHERE LTRIM(COD{Side})=@p0", (codTercero ?? "").Trim());
            if (tercero.Rows.Count == 0) throw new Exception($"No existe el {(esCompra ? "proveedor" : "cliente")} {codTercero}");
            // The third party's data goes to the header; its free parameters (PARAM1...) are its own, not the document's.
            foreach (DataColumn c in tercero.Columns)
                if (_header.Columns.Contains(c.ColumnName) && !c.ColumnName.StartsWith("PARAM")) Header[c.ColumnName] = Db.ToColumn(_header.Columns[c.ColumnName], tercero.Rows[0][c]);
            Header["FECHA"] = Db.ToColumn(_header.Columns["FECHA"], fecha);
            Header["SERIE"] = "1";
            if (_header.Columns.Contains("CONTABLE")) Header["CONTABLE"] = esContable;
            _cartera = generarCartera;
            _contabilizar = repercusionesContables;
        });

        public void Nuevo(string fecha, string codTercero, bool esCompra) => Nuevo(fecha, codTercero, esCompra, false, false, false);

        public void Modifica(decimal idFactura, bool esCompra) => Session.Run(() => Start(esCompra, idFactura));

        void SetCab(string campo, object valor) => Session.Run(() => { var c = Column(_header ?? throw new Exception("El documento no tiene cabecera"), campo); Header[c] = Db.ToColumn(c, valor); });
        T GetCab<T>(string campo) => Session.Run(() => { var v = Header[Column(_header, campo)]; return v == DBNull.Value ? default : (T)Convert.ChangeType(v, typeof(T)); });

        public string get_AsStringCab(string campo) => Session.Run(() => Header[Column(_header, campo)] is DateTime d ? d.ToString("dd/MM/yyyy") : GetCab<string>(campo) ?? "");
        public int get_AsIntegerCab(string campo) => GetCab<int>(campo);
        public double get_AsFloatCab(string campo) => GetCab<double>(campo);
        public bool get_AsBooleanCab(string campo) => GetCab<bool>(campo);
        public void set_AsStringCab(string campo, string valor) => SetCab(campo, valor);
        public void set_AsIntegerCab(string campo, int valor) => SetCab(campo, valor);
        public void set_AsFloatCab(string campo, double valor) => SetCab(campo, valor);
        public void set_AsBooleanCab(string campo, bool valor) => SetCab(campo, valor);

        public void NuevaLinea() => Session.Run(() => { _ = Header; _line = _lines.NewRow(); });

        DataRow Line => _line ?? throw new Exception("No hay ninguna línea nueva (falta NuevaLinea)");

        void SetLin(string campo, object valor) => Session.Run(() => { var c = Column(_lines, campo); Line[c] = Db.ToColumn(c, valor); });
        public void set_AsStringLin(string campo, string valor) => SetLin(campo, valor);
        public void set_AsFloatLin(string campo, double valor) => SetLin(campo, valor);

        /// <summary>The lot and serial number of the line's units.</summary>
        public void AnadirDetalle(double unidades, string numSerie, string lote, string ubicacion, string caducidad) => Session.Run(() =>
        {
            // In this stub each call only overwrites the line's LOTE and NUMSERIE, so a line keeps
            // just the last lot and serial number given. The units, location and expiry date are
            // ignored, whereas the real a3ERP component records each detail with its own units.
            Line["LOTE"] = lote ?? "";
            Line["NUMSERIE"] = numSerie ?? "";
        });

        /// <summary>Checks the article and the VAT type and works out the line's base.</summary>
        public void AnadirLinea() => Session.Run(() =>
        {
            var l = Line;
            if (l["CODART"] != DBNull.Value)
            {
                var art = Data.Row("SELECT * FROM ARTICULO WHERE LTRIM(CODART)=@p0", l["CODART"].ToString().Trim()) ?? throw new Exception($"No existe el artículo {l["CODART"]}");
                if (ValidarArtBloqueado && art["BLOQUEADO"] is bool blocked && blocked) throw new Exception($"El artículo {l["CODART"]} está bloqueado");
                if (string.IsNullOrWhiteSpace(l["DESCLIN"].ToString())) l["DESCLIN"] = art["DESCART"];
            }
            if (l["PRCMONEDA"] == DBNull.Value) l["PRCMONEDA"] = l["PRECIO"];
            if (l["PRECIO"] == DBNull.Value) l["PRECIO"] = l["PRCMONEDA"];
            if (string.IsNullOrWhiteSpace(l["TIPIVA"].ToString())) l["TIPIVA"] = Header["TIPIVA"];
            Rate(l["TIPIVA"].ToString());
            decimal Num(string c) => l[c] == DBNull.Value ? 0 : Convert.ToDecimal(l[c]);
            decimal b = Num("UNIDADES") * Num("PRECIO");
            for (int i = 1; i <= 4; i++) b *= 1 - Num("DESC" + i) / 100;
            if (ValidarPrecios && Num("PRECIO") < 0) throw new Exception("El precio de la línea no es válido");
            l["BASELIN"] = Math.Round(b, 2, MidpointRounding.AwayFromZero);
            _lines.Rows.Add(l);
            _line = null;
        });

        static decimal Rate(string tipIva)
        {
            var v = Data.Value("SELECT PORIVA FROM TIPOIVA WHERE TIPIVA=@p0", tipIva);
            return v == null || v == DBNull.Value ? throw new Exception($"No existe el tipo de IVA '{tipIva}'") : Convert.ToDecimal(v);
        }

        public decimal Anade() => Save(false);
        public decimal AnadeComoBorrador() => Save(true);

        /// <summary>Totals from the lines (VAT by type on each type's base), next number of the series, header and lines written.</summary>
        decimal Save(bool borrador) => Session.Run(() =>
        {
            var h = Header;
            var lines = _lines.Rows.Cast<DataRow>().ToList();
            decimal b = lines.Sum(l => Convert.ToDecimal(l["BASELIN"]));
            decimal iva = lines.GroupBy(l => l["TIPIVA"].ToString()).Sum(g => Math.Round(g.Sum(l => Convert.ToDecimal(l["BASELIN"])) * Rate(g.Key) / 100, 2, MidpointRounding.AwayFromZero));
            h["BASE"] = b; h["TOTIVA"] = iva; h["TOTDOC"] = b + iva;
            if (_header.Columns.Contains("BORRADOR")) h["BORRADOR"] = borrador;
            string table = HeaderTable(_kind, _compra), linesTable = LineTables[_kind];
            if (_id == 0 && h["NUMDOC"] == DBNull.Value)
                h["NUMDOC"] = Convert.ToInt32(Data.Value($"SELECT COALESCE(MAX(NUMDOC),0) FROM {table} WHERE SERIE=@p0", h["SERIE"])) + 1;
            var entry = _kind == "FAC" && _id == 0 && _contabilizar ? Entry(h, lines) : null;
            var cols = _header.Columns.Cast<DataColumn>().Where(c => c.ColumnName != IdCol && h[c] != DBNull.Value).ToList();
            _id = Data.With((cn, tr) =>
            {
                var values = cols.Select(c => h[c]).ToList();
                decimal id = _id;
                if (id == 0)
                    id = Convert.ToDecimal(Db.Command(cn, tr, $"INSERT INTO {table} (" + string.Join(",", cols.Select(c => c.ColumnName)) + ") VALUES (" +
                        string.Join(",", cols.Select((c, i) => "@p" + i)) + "); SELECT SCOPE_IDENTITY()", values.ToArray()).ExecuteScalar());
                else
                    Db.Command(cn, tr, $"UPDATE {table} SET " + string.Join(",", cols.Select((c, i) => $"{c.ColumnName}=@p{i}")) + $" WHERE {IdCol}=@p{cols.Count}",
                        values.Append(id).ToArray()).ExecuteNonQuery();
                Db.Command(cn, tr, $"DELETE FROM {linesTable} WHERE {IdCol}=@p0", new object[] { id }).ExecuteNonQuery();
                for (int n = 0; n < lines.Count; n++)
                {
                    lines[n][IdCol] = id;
                    lines[n]["NUMLIN" + _kind] = n + 1;
                    var lc = _lines.Columns.Cast<DataColumn>().Where(c => c.ColumnName != "IDLIN" && lines[n][c] != DBNull.Value).ToList();
                    Db.Command(cn, tr, $"INSERT INTO {linesTable} (" + string.Join(",", lc.Select(c => c.ColumnName)) + ") VALUES (" +
                        string.Join(",", lc.Select((c, i) => "@p" + i)) + ")", lc.Select(c => lines[n][c]).ToArray()).ExecuteNonQuery();
                }
                if (_cartera && _kind == "FAC" && _id == 0)
                    Db.Command(cn, tr, $"INSERT INTO CARTERA ({IdCol},COD{Side},FECHA,IMPORTE) VALUES (@p0,@p1,@p2,@p3)", new object[] { id, h["COD" + Side], h["FECHA"], h["TOTDOC"] }).ExecuteNonQuery();
                foreach (var a in entry ?? new object[0][])
                    Db.Command(cn, tr, "INSERT INTO APUNTES (NUMAPUNTE,FECHA,CUENTA,DESCAPU,DEBE,HABER) VALUES (@p0,@p1,@p2,@p3,@p4,@p5)", a).ExecuteNonQuery();
                return id;
            });
            h[IdCol] = _id;
            return _id;
        });

        /// <summary>
        /// The journal entry of a new invoice, its number in the header: a purchase debits the lines' accounts (the
        /// article's purchase account when the line names none) and the VAT supported and credits the supplier's own account; a sale
        /// the other way round, on the sales accounts, the VAT charged and the customer.
        /// </summary>
        object[][] Entry(DataRow h, List<DataRow> lines)
        {
            int number = Convert.ToInt32(Data.Value("SELECT COALESCE(MAX(NUMAPUNTE),0) + 1 FROM APUNTES"));
            h["NUMAPUNTE"] = number;
            string Account(string prefix) => Convert.ToString(Data.Value("SELECT MIN(CUENTA) FROM CUENTAS WHERE CUENTA LIKE @p0", prefix + "%"));
            string LineAccount(DataRow l) => l.Table.Columns.Contains("CUENTA") && !string.IsNullOrWhiteSpace(l["CUENTA"].ToString()) ? l["CUENTA"].ToString()
                : _compra && l["CODART"] != DBNull.Value ? Convert.ToString(Data.Value("SELECT CTACOMPRA FROM ARTICULO WHERE LTRIM(CODART)=@p0", l["CODART"].ToString().Trim())) : "";
            string party = MaestroClass.PartyAccount(Data, Side, h["COD" + Side]);
            var amounts = lines.GroupBy(l => LineAccount(l) is string a && a != "" ? a : Account(_compra ? "600" : "700")).Select(g => (g.Key, g.Sum(l => Convert.ToDecimal(l["BASELIN"])), _compra))
                .Append((Account(_compra ? "472" : "477"), Convert.ToDecimal(h["TOTIVA"]), _compra))
                .Append((party, Convert.ToDecimal(h["TOTDOC"]), !_compra));
            string text = "Fra. " + h["REFERENCIA"];
            return amounts.Where(a => a.Item2 != 0).Select(a => new object[] { number, h["FECHA"], a.Item1, text, a.Item3 ? a.Item2 : 0, a.Item3 ? 0 : a.Item2 }).ToArray();
        }

        public void Cancela() => Session.Run(() => { _header = null; _lines = null; _line = null; _id = 0; });

        public void Acabar() => Session.Run(() => { Cancela(); _started = false; });
    }
}

// Stands in for the a3ERP automation component (see Enlace.cs). This file: the masters (suppliers, customers,
// articles, accounts, banks, payment methods and documents, journal entries), read and written row by row in the
// active company's database; a new customer or supplier with its account (opened when it comes without one).
using System;
using System.Collections.Generic;
using System.Data;
using System.Linq;

namespace a3ERPActiveX
{
    public enum EstadoMaestro { EsNoActivo, EsActivo, EsEdicion, EsNuevo }

    public interface Maestro
    {
        EstadoMaestro Estado { get; }
        bool OmitirMensajes { get; set; }
        bool ExisteCampo(string campo);
        void Iniciar(string nombreMaestro);
        void Acabar();
        void Cancelar();
        void Nuevo();
        void Edita();
        void Guarda(bool sobreescribir);
        void Borrar();
        string NuevoCodigoNum();
        void CambiarCodigo(string anterior, string nuevo);
        void Duplicar(object codigoOrigen, object codigoDuplicado, string parametros);
        string Seleccionar();
        object Seleccionar2();
        bool Buscar(object clave);
        void Primero();
        void Ultimo();
        void Anterior();
        void Siguiente();
        bool BOF { get; }
        bool EOF { get; }
        bool Filtrado { get; set; }
        string Filtro { get; set; }
        object get_AsVariant(string campo);
        string get_AsString(string campo);
        void set_AsString(string campo, string valor);
        void set_AsBoolean(string campo, bool valor);
        void set_AsInteger(string campo, int valor);
        void set_AsFloat(string campo, double valor);
    }

    /// <summary>
    /// One master: its rows in key order (the filter applied when Filtrado), a current row, and that row's
    /// changes while it is new or in edition, written by Guarda.
    /// </summary>
    public class MaestroClass : Maestro
    {
        internal static readonly Dictionary<string, (string Table, string Key)> Masters = new Dictionary<string, (string, string)>(StringComparer.OrdinalIgnoreCase)
        {
            { "ARTICULOS", ("ARTICULO", "CODART") }, { "CUENTAS", ("CUENTAS", "CUENTA") }, { "CLIENTES", ("CLIENTES", "CODCLI") },
            { "PROVEEDORES", ("PROVEED", "CODPRO") }, { "BANCOS", ("BANCOS", "CODBAN") },
            { "FORMASPAGO", ("FORMAPAG", "FORPAG") }, { "DOCUMENTOSPAGO", ("DOCPAGO", "DOCPAG") }, { "ASIENTOS", ("APUNTES", "NUMAPUNTE") },
            { "CARTERA", ("CARTERA", "NUMCARTERA") },
        };

        string _table, _key;
        object _originalKey;
        DataTable _rows;
        int _pos;
        DataRow _current;

        public EstadoMaestro Estado { get; private set; } = EstadoMaestro.EsNoActivo;
        public bool OmitirMensajes { get; set; }
        public bool Filtrado { get; set; }
        public string Filtro { get; set; } = "";
        public bool BOF => _pos < 0 || _rows == null || _rows.Rows.Count == 0;
        public bool EOF => _rows == null || _pos >= _rows.Rows.Count;

        static EnlaceClass Session => EnlaceClass.Session;
        Db Data => Session.CompanyData;

        void Load(object positionOn = null)
        {
            _rows = Data.Table($"SELECT * FROM {_table}" + (Filtrado && !string.IsNullOrWhiteSpace(Filtro) ? " WHERE " + Filtro : "") + $" ORDER BY {_key}");
            _pos = positionOn == null ? 0 : _rows.Rows.IndexOf(Find(positionOn));
            _current = _pos >= 0 && _pos < _rows.Rows.Count ? _rows.Rows[_pos] : null;
        }

        DataRow Find(object key) => _rows.Rows.Cast<DataRow>().FirstOrDefault(r => Convert.ToString(r[_key]).Trim().Equals(Convert.ToString(key).Trim(), StringComparison.OrdinalIgnoreCase));

        void Active() { if (Estado == EstadoMaestro.EsNoActivo) throw new Exception("El maestro no está iniciado"); }

        DataColumn Column(string campo) => _rows.Columns[campo ?? ""] ?? throw new Exception($"El campo {campo} no existe en {_table}");

        DataRow Current => _current ?? throw new Exception($"No hay ningún registro de {_table} seleccionado");

        public bool ExisteCampo(string campo) => Session.Run(() => { Active(); return _rows.Columns.Contains(campo ?? ""); });

        public void Iniciar(string nombreMaestro) => Session.Run(() =>
        {
            if (!Masters.TryGetValue(nombreMaestro ?? "", out var m)) throw new Exception($"El maestro {nombreMaestro} no existe");
            (_table, _key) = m;
            Load();
            Estado = EstadoMaestro.EsActivo;
        });

        public void Acabar() => Session.Run(() => { Estado = EstadoMaestro.EsNoActivo; _rows = null; _current = null; });

        public void Cancelar() => Session.Run(() =>
        {
            Active();
            Estado = EstadoMaestro.EsActivo;
            Load(_originalKey);
        });

        public void Nuevo() => Session.Run(() =>
        {
            Active();
            _current = _rows.NewRow();
            _originalKey = null;
            Estado = EstadoMaestro.EsNuevo;
        });

        public void Edita() => Session.Run(() =>
        {
            Active();
            _originalKey = Current[_key];
            Estado = EstadoMaestro.EsEdicion;
        });

        /// <summary>Writes the new or edited row. A new row whose code exists is refused unless sobreescribir.</summary>
        public void Guarda(bool sobreescribir) => Session.Run(() =>
        {
            if (Estado != EstadoMaestro.EsNuevo && Estado != EstadoMaestro.EsEdicion) throw new Exception("El registro no está en edición");
            object key = Current[_key];
            if (key == DBNull.Value || string.IsNullOrWhiteSpace(key.ToString())) throw new Exception($"Falta el código ({_key})");
            bool exists = Convert.ToInt32(Data.Value($"SELECT COUNT(*) FROM {_table} WHERE {_key}=@p0", Estado == EstadoMaestro.EsNuevo ? key : _originalKey)) > 0;
            if (Estado == EstadoMaestro.EsNuevo && exists && !sobreescribir) throw new Exception($"Ya existe el código {key} en {_table}");
            var cols = _rows.Columns.Cast<DataColumn>().Where(c => exists || _current[c] != DBNull.Value).ToList();
            var values = cols.Select(c => _current[c]).ToList();
            if (exists)
            {
                values.Add(Estado == EstadoMaestro.EsNuevo ? key : _originalKey);
                Data.Execute($"UPDATE {_table} SET " + string.Join(",", cols.Select((c, i) => $"{c.ColumnName}=@p{i}")) + $" WHERE {_key}=@p{cols.Count}", values.ToArray());
            }
            else
            {
                Data.Execute($"INSERT INTO {_table} (" + string.Join(",", cols.Select(c => c.ColumnName)) + ") VALUES (" + string.Join(",", cols.Select((c, i) => "@p" + i)) + ")", values.ToArray());
                // A new customer or supplier has its account opened, named after it.
                if (_table == "PROVEED" || _table == "CLIENTES") PartyAccount(Data, _table == "PROVEED" ? "PRO" : "CLI", key);
            }
            Estado = EstadoMaestro.EsActivo;
            Load(key);
        });

        /// <summary>
        /// The account of a customer (side CLI) or supplier (PRO), opened with its name: the one it has or, when it has none,
        /// 430 or 400 and its code in five digits (customer 31: 43000031), stored on it.
        /// </summary>
        internal static string PartyAccount(Db data, string side, object code)
        {
            string table = side == "PRO" ? "PROVEED" : "CLIENTES", codigo = Convert.ToString(code).Trim();
            var row = data.Row($"SELECT CUENTA, NOM{side} FROM {table} WHERE LTRIM(COD{side})=@p0", codigo);
            string cuenta = Convert.ToString(row?["CUENTA"]).Trim();
            if (cuenta == "")
            {
                cuenta = (side == "PRO" ? "400" : "430") + codigo.PadLeft(5, '0');
                data.Execute($"UPDATE {table} SET CUENTA=@p0 WHERE LTRIM(COD{side})=@p1", cuenta, codigo);
            }
            if (Convert.ToInt32(data.Value("SELECT COUNT(*) FROM CUENTAS WHERE CUENTA=@p0", cuenta)) == 0)
                data.Execute("INSERT INTO CUENTAS (CUENTA, DESCCUE) VALUES (@p0, @p1)", cuenta, Convert.ToString(row?["NOM" + side]).Trim());
            return cuenta;
        }

        public void Borrar() => Session.Run(() =>
        {
            Active();
            Data.Execute($"DELETE FROM {_table} WHERE {_key}=@p0", Current[_key]);
            Estado = EstadoMaestro.EsActivo;
            Load();
        });

        /// <summary>The next number after the highest numeric code of the master.</summary>
        public string NuevoCodigoNum() => Session.Run(() =>
        {
            Active();
            var codes = Data.Table($"SELECT {_key} FROM {_table}").Rows.Cast<DataRow>().Select(r => long.TryParse(Convert.ToString(r[0]).Trim(), out long n) ? n : 0);
            return (codes.DefaultIfEmpty(0).Max() + 1).ToString();
        });

        public void CambiarCodigo(string anterior, string nuevo) => Session.Run(() =>
        {
            Active();
            if (Convert.ToInt32(Data.Value($"SELECT COUNT(*) FROM {_table} WHERE {_key}=@p0", nuevo)) > 0) throw new Exception($"Ya existe el código {nuevo} en {_table}");
            Data.Execute($"UPDATE {_table} SET {_key}=@p0 WHERE {_key}=@p1", nuevo, anterior);
            Load(nuevo);
        });

        /// <summary>Copies the row of codigoOrigen under codigoDuplicado.</summary>
        public void Duplicar(object codigoOrigen, object codigoDuplicado, string parametros) => Session.Run(() =>
        {
            Active();
            Load(codigoOrigen);
            var copy = _rows.NewRow();
            copy.ItemArray = Current.ItemArray;
            copy[_key] = codigoDuplicado;
            _current = copy;
            Estado = EstadoMaestro.EsNuevo;
            Guarda(false);
        });

        /// <summary>The master's list to pick from: the code chosen, or "" when cancelled.</summary>
        public string Seleccionar() => Session.Run(() => { Active(); return Ventana.Elegir(_table, _rows, _key, false)?.FirstOrDefault() ?? ""; });

        /// <summary>The codes chosen: [0] their count, then the codes.</summary>
        public object Seleccionar2() => Session.Run(() =>
        {
            Active();
            var codes = Ventana.Elegir(_table, _rows, _key, true) ?? new string[0];
            return new object[] { codes.Length }.Concat(codes).ToArray();
        });

        /// <summary>Makes the row of that code (or the first value of a key array) the current one.</summary>
        public bool Buscar(object clave) => Session.Run(() =>
        {
            Active();
            Load(clave is object[] a ? a[0] : clave);
            return _current != null;
        });

        void Move(int pos) => Session.Run(() =>
        {
            Active();
            _pos = Math.Max(-1, Math.Min(pos, _rows.Rows.Count));
            _current = _pos >= 0 && _pos < _rows.Rows.Count ? _rows.Rows[_pos] : null;
        });

        public void Primero() => Move(0);
        public void Ultimo() => Move(_rows == null ? 0 : _rows.Rows.Count - 1);
        public void Anterior() => Move(_pos - 1);
        public void Siguiente() => Move(_pos + 1);

        public object get_AsVariant(string campo) => Session.Run(() => { Active(); var v = Current[Column(campo)]; return v == DBNull.Value ? null : v; });

        public string get_AsString(string campo) => Session.Run(() =>
        {
            Active();
            var v = Current[Column(campo)];
            return v is DateTime d ? d.ToString("dd/MM/yyyy") : Convert.ToString(v);
        });

        void Set(string campo, object valor) => Session.Run(() =>
        {
            if (Estado != EstadoMaestro.EsNuevo && Estado != EstadoMaestro.EsEdicion) throw new Exception("El registro no está en edición");
            var c = Column(campo);
            Current[c] = Db.ToColumn(c, valor);
        });

        public void set_AsString(string campo, string valor) => Set(campo, valor);
        public void set_AsBoolean(string campo, bool valor) => Set(campo, valor);
        public void set_AsInteger(string campo, int valor) => Set(campo, valor);
        public void set_AsFloat(string campo, double valor) => Set(campo, valor);
    }
}

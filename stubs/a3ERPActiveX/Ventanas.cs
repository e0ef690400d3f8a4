// Stands in for the a3ERP automation component (see Enlace.cs). This file: the ERP's own windows, opened by menu
// option (Opcion) or by LlamarVisual (Varios): plain windows that show a master's list, one record, or a document
// with its lines, read from the active company's database; and the picker used to choose companies or codes.
using System;
using System.Collections.Generic;
using System.Data;
using System.Linq;
using System.Text.RegularExpressions;
using System.Windows.Forms;

namespace a3ERPActiveX
{
    public interface Opcion
    {
        string IdOpcion { set; }
        void Iniciar();
        void Ejecutar();
        void Acabar();
    }

    /// <summary>A menu option of the ERP, such as "manProveed": Ejecutar opens its list.</summary>
    public class OpcionClass : Opcion
    {
        string _id = "";
        public string IdOpcion { set => _id = value ?? ""; }
        public void Iniciar() => EnlaceClass.Session.Run(() => { _ = EnlaceClass.Session.CompanyData; });
        public void Ejecutar() => EnlaceClass.Session.Run(() => Ventana.Abrir(_id, null));
        public void Acabar() { }
    }

    public class Varios
    {
        /// <summary>Opens a window on one record: parametros = {n, {"Accion", ...}, {"IdDocu" | "Codigo", value}, ...}.</summary>
        public void LlamarVisual(string manTipo, object parametros) => EnlaceClass.Session.Run(() =>
        {
            var p = (object[])parametros;
            var pairs = p.Skip(1).Take(Convert.ToInt32(p[0])).Cast<object[]>();
            var key = pairs.FirstOrDefault(x => "IdDocu".Equals(x[0]) || "Codigo".Equals(x[0]))?[1] ?? throw new Exception("Falta IdDocu o Codigo");
            Ventana.Abrir(manTipo, key.ToString());
        });
    }

    internal class Ventana : Form
    {
        static readonly List<Ventana> Open = new List<Ventana>();
        static readonly Dictionary<string, string> Kinds = new Dictionary<string, string>
        {
            { "Oferta", "OFE" }, { "Pedido", "PED" }, { "Albaran", "ALB" }, { "Factura", "FAC" }, { "FacturaConta", "FAC" }, { "Deposito", "DEP" },
        };

        /// <summary>The window of manTipo ("man" + a master's table, or "man" + a document kind + C|V): its list, or the record of key.</summary>
        public static void Abrir(string manTipo, string key)
        {
            var db = EnlaceClass.Session.CompanyData;
            var doc = Regex.Match(manTipo, "^man(" + string.Join("|", Kinds.Keys) + ")(C|V)$");
            string table, keyCol, lines = null;
            if (doc.Success)
            {
                string kind = Kinds[doc.Groups[1].Value];
                bool compra = doc.Groups[2].Value == "C";
                table = Documento.HeaderTable(kind, compra);
                keyCol = Documento.IdColumn(kind, compra);
                lines = Documento.LineTables[kind];
            }
            else
            {
                var m = MaestroClass.Masters.Values.FirstOrDefault(x => ("man" + x.Table).Equals(manTipo, StringComparison.OrdinalIgnoreCase));
                if (m.Table == null) throw new Exception($"La opción {manTipo} no existe");
                (table, keyCol) = m;
            }
            var w = new Ventana { Text = key == null ? manTipo : manTipo + " " + key, Width = 900, Height = 600 };
            if (key == null)
                w.Controls.Add(Grid(db.Table($"SELECT * FROM {table} ORDER BY {keyCol}")));
            else
            {
                var rows = db.Table($"SELECT * FROM {table} WHERE {keyCol}=@p0", key);
                if (rows.Rows.Count == 0) throw new Exception($"No existe {key} en {table}");
                if (rows.Rows.Count > 1) lines = table; // the rows of a journal entry, in a grid
                var row = rows.Rows[0];
                var fields = new DataTable();
                fields.Columns.Add("Campo");
                fields.Columns.Add("Valor");
                foreach (DataColumn c in row.Table.Columns) fields.Rows.Add(c.ColumnName, row[c] is DateTime d ? d.ToString("dd/MM/yyyy") : Convert.ToString(row[c]));
                if (lines != null) w.Controls.Add(Grid(db.Table($"SELECT * FROM {lines} WHERE {keyCol}=@p0", key)));
                var header = Grid(fields);
                if (lines != null) { header.Dock = DockStyle.Left; header.Width = 320; }
                w.Controls.Add(header);
            }
            w.FormClosed += (s, e) => Open.Remove(w);
            Open.Add(w);
            w.Show();
        }

        static DataGridView Grid(DataTable t) => new DataGridView
        {
            Dock = DockStyle.Fill, DataSource = t, ReadOnly = true, AllowUserToAddRows = false, RowHeadersVisible = false,
            AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.DisplayedCells,
        };

        public static void CerrarTodas() { foreach (var w in Open.ToList()) w.Close(); }

        /// <summary>Lets the user pick rows of t: the values of column in the rows chosen, or null when cancelled.</summary>
        public static string[] Elegir(string title, DataTable t, string column, bool multi)
        {
            using (var f = new Form { Text = title, Width = 600, Height = 400, StartPosition = FormStartPosition.CenterScreen })
            {
                var g = Grid(t);
                g.MultiSelect = multi;
                g.SelectionMode = DataGridViewSelectionMode.FullRowSelect;
                var ok = new Button { Text = "Aceptar", DialogResult = DialogResult.OK, Dock = DockStyle.Bottom };
                f.Controls.AddRange(new Control[] { g, ok });
                f.AcceptButton = ok;
                g.CellDoubleClick += (s, e) => ok.PerformClick();
                if (f.ShowDialog() != DialogResult.OK) return null;
                return g.SelectedRows.Cast<DataGridViewRow>().Select(r => Convert.ToString(((DataRowView)r.DataBoundItem)[column]).Trim()).ToArray();
            }
        }
    }
}

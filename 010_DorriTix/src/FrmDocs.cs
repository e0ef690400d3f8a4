/*
 * Lists document headers for purchases or sales, read from the database behind _pridaTec, and
 * opens a report preview or the editor for the selected row. The two ribbon combos drive
 * everything: IsPurchase and DocType feed IdColumn, DocAbrev and TableName, and GetSqlQuery joins
 * these into a SELECT that links each header to a supplier or a customer. Changing a combo reloads
 * the grid and resets its layout, while Refresh keeps the layout. Preview and Edit index the
 * focused row by the current IdColumn, so they depend on the grid having been filled for the
 * current combo values.
 */
using System;
using System.Data;
using System.IO;
using System.Windows.Forms;
using VALRITO;
using VALRITO.Data;
using static DxFW.Editors.ComboBox;
using DevExpress.XtraBars;
using DevExpress.XtraEditors;
using DevExpress.XtraGrid;
using DevExpress.XtraGrid.Columns;
using DevExpress.XtraLayout;
using DxFW;
using static DxFW.Grid;
using VALRITO.Types;

namespace DorriTix
{
    public partial class FrmDocs : DevExpress.XtraBars.Ribbon.RibbonForm
    {
        __PridaTec _pridaTec;
        /// <summary>
        /// Only the exact text "Compras" counts as purchase; a null or any other EditValue selects
        /// the sales variants.
        /// </summary>
        private bool IsPurchase => CoTipoCV.EditValue?.ToString() == "Compras";
        private string DocType => CoTipoDoc.EditValue?.ToString() ?? string.Empty;

        /// <summary>
        /// Builds the header id column from the document type plus C or V; for example, "Facturas"
        /// with purchases gives "IdFacC". An unknown or empty type returns an empty string, which
        /// GetSqlQuery treats as "no query".
        /// </summary>
        private string IdColumn
        {
            get
            {
                string column;
                switch (DocType)
                {
                    case "Ofertas": column = "IdOfe"; break;
                    case "Pedidos": column = "IdPed"; break;
                    case "Albaranes": column = "IdAlb"; break;
                    case "Facturas": column = "IdFac"; break;
                    case "Depositos": column = "IdDep"; break;
                    default: return string.Empty;
                }
                return column + (IsPurchase ? "C" : "V");
            }
        }
        /// <summary>
        /// This suffix names the report layout file; for example, "Pedidos" with sales gives
        /// "PedV", so the preview looks for PedV.repx.
        /// </summary>
        private string DocAbrev
        {
            get
            {
                string abrev;
                switch (DocType)
                {
                    case "Ofertas": abrev = "Ofe"; break;
                    case "Pedidos": abrev = "Ped"; break;
                    case "Albaranes": abrev = "Alb"; break;
                    case "Facturas": abrev = "Fac"; break;
                    case "Depositos": abrev = "Dep"; break;
                    default: return string.Empty;
                }
                return abrev + (IsPurchase ? "C" : "V");
            }
        }
        /// <summary>
        /// Builds the header table name in the same way; for example, "Albaranes" with sales gives
        /// "CABEALBV", and "Depositos" with purchases gives "__CABEDEPC".
        /// </summary>
        private string TableName
        {
            get
            {
                string table;
                switch (DocType)
                {
                    case "Ofertas": table = "CABEOFE"; break;
                    case "Pedidos": table = "CABEPED"; break;
                    case "Albaranes": table = "CABEALB"; break;
                    case "Facturas": table = "CABEFAC"; break;
                    case "Depositos": table = "__CABEDEP"; break;
                    default: return string.Empty;
                }
                return table + (IsPurchase ? "C" : "V");
            }
        }

        private string A3CompanyName => _pridaTec.EmpresaActiva;
        /// <summary>
        /// These properties flip together with IsPurchase. The alias in EntityJoin (PRO or CLI)
        /// must match EntityAlias, because GetSqlQuery qualifies the name and NIF columns with it.
        /// </summary>
        private string EntityColumn => IsPurchase ? "CodPro" : "CodCli";
        private string EntityAlias => IsPurchase ? "PRO" : "CLI";
        private string EntityNameColumn => IsPurchase ? "NomPro" : "NomCli";
        private string EntityNifColumn => IsPurchase ? "NifPro" : "NifCli";
        private string EntityJoin => IsPurchase ? " INNER JOIN PROVEED PRO ON PRO.CODPRO = C.CODPRO" : " INNER JOIN CLIENTES CLI ON CLI.CODCLI = C.CODCLI";

        /// <summary>
        /// The combo defaults mean that the first query built targets purchase invoices, which is
        /// IdFacC on CABEFACC.
        /// </summary>
        public FrmDocs(__PridaTec pridaTec)
        {
            InitializeComponent();
            Fill(CoTipoCV, new[] { "Compras", "Ventas" }, false, "Compras");
            Fill(CoTipoDoc, new[] { "Ofertas", "Pedidos", "Albaranes", "Facturas", "Depositos" }, false, "Facturas");
            _pridaTec = pridaTec;
        }

        private void FrmDocs_Load(object sender, EventArgs e)
        {
            try
            {
                Text = "Documentos de " + A3CompanyName;
            }
            catch (Exception ex)
            {
                Alerts.Show(ex);
            }
        }

        /// <summary>
        /// Returns true once the grid is bound. With no valid query it clears the grid and returns
        /// the result of Clear. On an exception it returns whatever Alerts.Show returns, so callers
        /// can ignore the alert and still read the outcome.
        /// </summary>
        public bool FillGrid(bool resetLayout)
        {
            try
            {
                if (resetLayout) Clear(GridDocs);
                string query = GetSqlQuery();
                if (string.IsNullOrWhiteSpace(query)) return Clear(GridDocs);
                var table = _pridaTec.DbEmpresa.GetDataTable(query, "Table");
                GridDocs.DataSource = table;
                return true;
            }
            catch (Exception ex)
            {
                return Alerts.Show(ex);
            }
        }

        /// <summary>
        /// Example for sales invoices: SELECT C.IdFacV, …, C.CodCli, CLI.NomCli, CLI.NifCli, … FROM
        /// CABEFACV C INNER JOIN CLIENTES CLI ON CLI.CODCLI = C.CODCLI. Because the join is an
        /// inner join, headers without a matching supplier or customer are left out.
        /// </summary>
        private string GetSqlQuery()
        {
            if (string.IsNullOrWhiteSpace(IdColumn)) return string.Empty;
            return "SELECT C." + IdColumn + ",C.Serie,C.NumDoc,C.Fecha,C." + EntityColumn + "," + EntityAlias + "." + EntityNameColumn + "," + EntityAlias + "." + EntityNifColumn + ",C.Base,C.TotDoc,C.CodMon,C.DocPag,C.ForPag,C.CentroCoste,C.CentroCoste2,C.CentroCoste3,C.Param1,C.Param2,C.Param3 FROM " + TableName + " C " + EntityJoin;
        }

        private DataRow GetFocusedDataRow()
        {
            try
            {
                // A null result means no row is focused. The user is alerted here, and null is
                // returned so the caller can stop.
                DataRow row = DxFW.Grid.GetFocusedDataRow(GridDocs);
                if (row == null)
                {
                    Alerts.Show("", "No hay ningun documento seleccionado");
                    return null;
                }
                return row;
            }
            catch (Exception ex)
            {
                Alerts.Show(ex);
                return null;
            }
        }

        private string GetReportLayoutFile()
        {
            string dbName = _pridaTec.DbEmpresa.Database;
            // Example: with database DB1 and purchase invoices, the path is <app
            // dir>\Reports\DB1\FacC.repx. A missing file throws, which aborts the preview.
            string path = VALRITO.Sys.Info.Application.Directory + @"\Reports\" + dbName + @"\" + DocAbrev + ".repx";
            if (File.Exists(path)) return path;
            throw new Exception("No se ha encontrado el archivo " + path);
        }

        private string GetReportQuery(int id)
        {
            // The query lives beside the layout as FacC.repx.sql, for example. Every "[ID]" token
            // in it is replaced by the numeric id. A missing .repx throws from GetReportLayoutFile
            // before the .sql file is checked.
            string sqlPath = GetReportLayoutFile() + ".sql";
            if (File.Exists(sqlPath))
                return File.ReadAllText(sqlPath).Replace("[ID]", id.ToString());
            throw new Exception("No se ha encontrado el archivo " + sqlPath);
        }

        private void BarButtonItemRefresh_ItemClick(object sender, DevExpress.XtraBars.ItemClickEventArgs e)
        {
            FillGrid(false);
        }

        private void BarButtonItemNewDoc_ItemClick(object sender, DevExpress.XtraBars.ItemClickEventArgs e)
        {
            try
            {
                if (!IsPurchase) return;
                switch (DocType)
                {
                    case "Ofertas": break;
                    case "Pedidos": break;
                    case "Albaranes": break;
                    case "Facturas": break;
                    case "Depositos": break;
                }
            }
            catch (Exception ex)
            {
                Alerts.Show(ex);
            }
        }

        private void BarButtonItemPreview_ItemClick(object sender, DevExpress.XtraBars.ItemClickEventArgs e)
        {
            try
            {
                DataRow row = GetFocusedDataRow();
                if (row == null) throw new Exception("No hay ningun documento seleccionado");
                // Reads the id from the column named by the current IdColumn. If the combos no
                // longer match the loaded grid, this lookup fails and the exception is shown
                // through the catch block.
                int id = DataRow_.GetValue_int(row[IdColumn]);
                string sql = GetReportQuery(id);
                var table = _pridaTec.DbEmpresa.GetDataTable(sql, "Table");
                // The layout path is resolved again here, and DocAbrev is passed as the third
                // argument.
                DxFW.Reports.DxReports.ShowPreviewDialog(GetReportLayoutFile(), table, DocAbrev);
            }
            catch (Exception ex)
            {
                Alerts.Show(ex);
            }
        }

        private void CoTipoCV_ItemClick(object sender, DevExpress.XtraBars.ItemClickEventArgs e)
        {
            // The layout is reset because the columns change with the selection, for example from
            // CodPro and NomPro to CodCli and NomCli.
            FillGrid(true);

        }

        private void CoTipoDoc_ItemClick(object sender, DevExpress.XtraBars.ItemClickEventArgs e)
        {
            // The layout is reset because the id column and the table change with the document
            // type, for example from IdFacC to IdPedC.
            FillGrid(true);
        }

        private void BarButtonItemEditDoc_ItemClick(object sender, DevExpress.XtraBars.ItemClickEventArgs e)
        {
            try
            {
                DataRow row = GetFocusedDataRow();
                if (row == null) throw new Exception("No hay ningun documento seleccionado");
                int id = DataRow_.GetValue_int(row[IdColumn]);
                // Passes the header id and the purchase flag, both from the current selection, to
                // the editor.
                _pridaTec.WinFacturaEditar(id, IsPurchase, false);
            }
            catch (Exception ex)
            {
                Alerts.Show(ex);
            }
        }
    }
}

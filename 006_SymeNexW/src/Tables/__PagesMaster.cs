/*
 * Master for the pages table that also builds a page's layout. ShowPageLayout loads every live
 * control of a page in one query through GetControls. CreateControls then walks that table
 * recursively from the top level, turning Panel and Group rows into nested layout groups and other
 * known types into editor items. Parent links come from ParentControlId, with 0 or NULL marking
 * the top level. ShowPage opens a FrmForm for a form and page when no container is given.
 */
using System;
using System.Data;
using System.Windows.Forms;
using VALRITO.Data;
using DxFW;
using alert = DxFW.Alerts;
using DevExpress.XtraBars;
using DevExpress.XtraBars.Alerter;
using DevExpress.XtraEditors;
using DevExpress.Utils;
using DevExpress.XtraLayout;

namespace SymeNexW.Tables
{
    public class __PagesMaster : StrMaestroDX.__Maestro
    {
        #region Constructor
        private __SDF _sdf;
        public __PagesMaster(__SDF sdf)
            : base(sdf.Cnx, sdf.PagesTable, 300)
        {
            _sdf = sdf;
        }
        #endregion

        #region PagesTable
        /// <summary>
        /// The 'as' cast yields null when the base table is not a __PagesTable.
        /// </summary>
        public FenraNex.Tables.__PagesTable PagesTable { get { return this.Table as FenraNex.Tables.__PagesTable; } }
        #endregion

        #region ShowPage

        /// <summary>
        /// Only the no-container path opens a window, shown modally, so the call returns after it
        /// closes; the result is true in both paths.
        /// </summary>
        public bool ShowPage(IRow formRow, IRow pageRow, Control container = null)
        {
            bool creandoForma;
            if (container == null)
            {
                //Crear forma
                container = new FrmForm(_sdf, formRow, pageRow);
                creandoForma = true;
            }
            else
            {
                creandoForma = false;
            }

            if (creandoForma)
            {
                ((Form)container).ShowDialog();
            }

            return true;
        }
        #endregion

        #region ShowPageLayout

        public bool ShowPageLayout(IRow pageRow, LayoutControl lc)
        {
            // A null page returns false before the layout control is touched.
            if (pageRow == null) return false;

            // Updates are batched, and EndUpdate in finally resumes the layout even when building
            // throws.
            lc.BeginUpdate();

            try
            {
                lc.Root.GroupBordersVisible = false;
                // The whole control set is read once here; recursion only filters it in memory.
                this.CreateControls(lc.Root, this.GetControls(pageRow), 0);
                return true;
            }
            catch (Exception ex)
            {
                alert.Show(ex);
                return false;
            }
            finally
            {
                lc.EndUpdate();
            }
        }
        /// <summary>
        /// Adds the children of parentControl under parent, recursing into each Panel or Group with
        /// that row's ControlId.
        /// </summary>
        private bool CreateControls(LayoutControlGroup parent, DataTable controlsDataTable, int parentControl = 0)
        {
            DataView dv = controlsDataTable.DefaultView;
            if (parentControl > 0)
                dv.RowFilter = string.Format("ParentControlId={0}", parentControl);
            else
            {
                //Se borran los controles del nivel 0
                Layout_.RemoveItems(parent);
                // The top level takes rows whose parent is 0 or NULL, the same rule GetControls
                // uses in SQL. Existing items are removed only here, so nested groups built during
                // the walk are kept.
                dv.RowFilter = "(ParentControlId=0 OR ParentControlId IS NULL)";
            }
            // The filtered rows are copied because the recursive calls reassign the same
            // DefaultView's RowFilter. For example, with Panel 1 at the top, Text 2 under 1 and
            // Label 3 at the top, the copy still holds rows 1 and 3 after the recursion for 1 has
            // filtered on ParentControlId=1.
            DataTable dt = dv.ToTable();

            foreach (DataRow dr in dt.Rows)
            {
                // The stored ControlType text is mapped to the enum through the controls table.
                FenraNex.ControlsTypes controlType =
                    this._sdf.ControlsTable.GetControlType(this.Db.GetValue_s(dr["ControlType"]));
                int controlId = this.Db.GetValue_int(dr["ControlId"]);

                // Rows whose type has no case here add nothing.
                switch (controlType)
                {
                    // A Panel and a Group are built the same way, except that only the Panel's
                    // group border is visible.
                    case FenraNex.ControlsTypes.Panel:
                        LayoutControlGroup g1 = this.CreateGroup(parent, dr, true);
                        this.CreateControls(g1, controlsDataTable, controlId);
                        break;
                    case FenraNex.ControlsTypes.Group:
                        LayoutControlGroup g = this.CreateGroup(parent, dr, false);
                        this.CreateControls(g, controlsDataTable, controlId);
                        break;
                    case FenraNex.ControlsTypes.Label:
                        this.CreateLabelItem(parent, dr);
                        break;
                    case FenraNex.ControlsTypes.Text:
                        this.CreateTextItem(parent, dr);
                        break;
                    case FenraNex.ControlsTypes.Combo:
                        this.CreateComboItem(parent, dr);
                        break;
                    case FenraNex.ControlsTypes.Radio:
                        this.CreateRadioItem(parent, dr);
                        break;
                    case FenraNex.ControlsTypes.Check:
                        this.CreateCheckButtonItem(parent, dr);
                        break;
                    case FenraNex.ControlsTypes.Option:
                        this.CreateCheckItem(parent, dr);
                        break;
                }
            }

            return true;
        }
        private LayoutControlItem CreateLabelItem(LayoutControlGroup parent, DataRow dr)
        {
            // DBNull formats as an empty string, so a missing code or caption gives empty text
            // rather than an error.
            string controlCode = string.Format("{0}", dr["ControlCode"]);
            string caption = dr["Caption"].ToString();

            return Layout_.CreateLabel(parent, controlCode, caption);
        }
        private LayoutControlItem CreateTextItem(LayoutControlGroup parent, DataRow dr)
        {
            string controlCode = string.Format("{0}", dr["ControlCode"]);
            string caption = dr["Caption"].ToString();
            string defaultValue = this.Db.GetValue_s(dr["DefaultValue"]);
            return Layout_.CreateTextBox(parent, controlCode, caption, defaultValue);
        }
        private LayoutControlItem CreateComboItem(LayoutControlGroup parent, DataRow dr)
        {
            string controlCode = string.Format("{0}", dr["ControlCode"]);
            string caption = dr["Caption"].ToString();
            string defaultValue = this.Db.GetValue_s(dr["DefaultValue"]);
            string[] items = null;

            return Layout_.CreateComboBox(parent, controlCode, caption, items, defaultValue);
        }
        private LayoutControlItem CreateRadioItem(LayoutControlGroup parent, DataRow dr)
        {
            string controlCode = string.Format("{0}", dr["ControlCode"]);
            string caption = dr["Caption"].ToString();
            string defaultValue = this.Db.GetValue_s(dr["DefaultValue"]);
            string[] items = null;

            return Layout_.CreateRadioBox(parent, controlCode, caption, items, defaultValue);
        }
        private LayoutControlItem CreateCheckItem(LayoutControlGroup parent, DataRow dr)
        {
            string controlCode = string.Format("{0}", dr["ControlCode"]);
            string caption = dr["Caption"].ToString();
            // The Checked column gives the check box's initial state.
            bool checkedValue = this.Db.GetValue_bool(dr["Checked"]);

            return Layout_.CreateCheckBox(parent, controlCode, caption, checkedValue);
        }
        private LayoutControlItem CreateCheckButtonItem(LayoutControlGroup parent, DataRow dr)
        {
            string controlCode = string.Format("{0}", dr["ControlCode"]);
            string caption = dr["Caption"].ToString();
            string defaultValue = this.Db.GetValue_s(dr["DefaultValue"]);
            int defaultItem = 1;
            bool checkedValue = this.Db.GetValue_bool(dr["Checked"]);

            return Layout_.CreateCheckButton(parent, controlCode, caption, defaultValue, defaultItem, checkedValue);
        }
        private LayoutControlGroup CreateGroup(LayoutControlGroup parent, DataRow dr, bool groupBorderVisible)
        {
            string caption = dr["Caption"].ToString();
            string controlCode = dr["ControlCode"].ToString();
            // The Checked value is passed through to the created group.
            bool checkedValue = this.Db.GetValue_bool(dr["Checked"]);
            return Layout_.CreateGroup(parent, controlCode, caption, GroupStyle.Light, checkedValue, groupBorderVisible);
        }

        #endregion

        #region GetControls
        /// <summary>
        /// -1 requests every control of the page, at any level.
        /// </summary>
        public DataTable GetControls(IRow pageRow)
        {
            return this.GetControls(pageRow, -1);
        }
        //ParentControlId -1=Todos, 0=Por Nivel, >0 padre ParentControlId
        public DataTable GetControls(IRow pageRow, int parentControlId)
        {
            if (pageRow == null) return null;

            string qParent;
            if (parentControlId < 0)
                qParent = string.Empty;
            else
            {
                if (parentControlId == 0)
                    qParent = " AND NULLIF(ParentControlId,0) IS NULL";
                else
                    qParent = string.Format(" AND ParentControlId={0}", parentControlId);
            }

            // Rows with a CancelationDate are left out; the rest are ordered by ControlOrder, with
            // ControlCode breaking ties.
            string sql = "SELECT *" +
                " FROM Controls" +
                string.Format(" WHERE PageId={0}", pageRow.Id) +
                qParent +
                " AND CancelationDate IS NULL" +
                " ORDER BY ControlOrder,ControlCode";

            return this.Db.GetDataTable(sql);
        }

        #endregion
    }
}

/*
 * Modal picker for a form record. A group tree on the left filters a read-only grid of forms on
 * the right, and both are filled by running queries from the shared __SDF against its AppDb. On
 * load and on Refresh the tree is rebuilt first and the grid second. Changing the focused group or
 * collapsing the tree panel reloads the grid. Accept turns the focused grid row into SelectedForm
 * and closes with OK, while Cancel clears it and closes with Cancel.
 */
using System;
using System.Diagnostics.CodeAnalysis;
using System.Windows.Forms;
using System.Data;
using DevExpress.XtraEditors;

using VALRITO.Data;
using DxFW;
using DxFW.Editors;
using DxFW.Images;

namespace SymeNexW
{
    public partial class FrmSelectForm : XtraForm
    {
        /// <summary>
        /// Source of the group and form queries, the database and the forms master used to turn a
        /// grid row into a record.
        /// </summary>
        private __SDF _sdf;
        /// <summary>
        /// Set by Accept to the chosen form's row; null after Cancel or when no row could be
        /// resolved.
        /// </summary>
        public IRow SelectedForm;
        /// <summary>
        /// True only while the tree is being refilled, so grid reloads triggered by tree events
        /// during that time are skipped.
        /// </summary>
        private bool _fillingGroups = false;

        #region Constructor
        public FrmSelectForm(__SDF sdf)
        {
            InitializeComponent();
            _sdf = sdf;
        }
        #endregion

        #region Eventos
        private void FrmSelectForm_Load(object sender, EventArgs e)
        {
            // Groups are filled before forms so the grid query can read the focused group.
            this.LoadImages();
            this.FillGroups();
            this.FillForms();
        }
        private bool LoadImages()
        {
            try
            {
                // The Refresh caption is cleared only when the SVG image was applied, so the text
                // stays as a fallback.
                if (DxFW.Editors.Button.SetSvgImage(this.SimpleButtonRefresh, ImageKeys.Refresh, 20, ImageLocation.MiddleLeft, ImageKeys.ImagesFolder))
                    this.SimpleButtonRefresh.Text = string.Empty;
                DxFW.Editors.Button.SetSvgImage(this.SimpleButtonAccept, ImageKeys.OK, 20, ImageLocation.MiddleCenter, ImageKeys.ImagesFolder);
                DxFW.Editors.Button.SetSvgImage(this.SimpleButtonCancel, ImageKeys.Delete, 20, ImageLocation.MiddleCenter, ImageKeys.ImagesFolder);

                return true;
            }
            catch (Exception ex)
            {
                // On any failure the result of showing the alert is returned instead of true.
                return Alerts.Show(ex);
            }
        }
        private void SimpleButtonRefresh_Click(object sender, EventArgs e)
        {
            this.FillGroups();
            this.FillForms();
        }
        #endregion

        #region Grupos
        /// <summary>
        /// Rebuilds the group tree as a hierarchy, with GroupId as the node key and ParentGroupId
        /// as the parent link.
        /// </summary>
        private bool FillGroups()
        {
            try
            {
                this._fillingGroups = true;
                string sQueryGrupos = _sdf.GetGroupsQuery();
                return XTreeList.FillList(this.TreeListGroups, _sdf.AppDb.GetDataTable(sQueryGrupos, "Table", VALRITO.Data.DataTableMethods.FillSchema, CommandBehavior.CloseConnection), "GroupId", "ParentGroupId");
            }
            catch (Exception ex)
            {
                return Alerts.Show(ex);
            }
            finally
            {
                // Cleared in finally so a failed fill cannot leave grid reloads blocked.
                this._fillingGroups = false;
            }

        }
        private int GetGroupId()
        {
            // A collapsed group panel means no group filter, so 0 is passed on, as it is when no
            // node is focused.
            if (this.SplitC.Collapsed)
                return 0;

            DataRow drGroup = XTreeList.GetFocusedRow(this.TreeListGroups);
            if (drGroup == null)
                return 0;

            return _sdf.AppDb.GetValue_int(drGroup, "GroupId", false);
        }
        #endregion

        #region Forms
        private bool FillForms()
        {
            // Returns false while the tree is refilling; the caller loads the grid once the tree
            // is done.
            if (this._fillingGroups)
                return false;

            int iGroupId = this.GetGroupId();

            string sQuery = _sdf.GetFormsQuery(iGroupId);
            this.GridControlForms.DataSource = _sdf.AppDb.GetDataTable(sQuery, "Table", DataTableMethods.FillSchema, CommandBehavior.CloseConnection);

            return true;
        }
        private void TreeListGroups_FocusedNodeChanged(object sender, DevExpress.XtraTreeList.FocusedNodeChangedEventArgs e)
        {
            this.FillForms();
        }
        /// <summary>
        /// Collapsing the tree panel changes GetGroupId's result to 0, so the grid must be
        /// requeried.
        /// </summary>
        private void SplitC_SplitGroupPanelCollapsed(object sender, DevExpress.XtraEditors.SplitGroupPanelCollapsedEventArgs e)
        {
            this.FillForms();
        }
        #endregion

        #region Botones
        private void SimpleButtonCancel_Click(object sender, EventArgs e)
        {
            try
            {
                // SelectedForm is cleared so a caller reading it after Cancel never sees an
                // earlier choice.
                this.SelectedForm = null;
                this.DialogResult = System.Windows.Forms.DialogResult.Cancel;
                this.Close();
            }
            catch (Exception ex)
            {
                Alerts.Show(ex);
            }
        }
        private bool SelectForm()
        {
            DataRow drForm = Grid.GetFocusedDataRow(this.GridControlForms);
            if (drForm == null)
            {
                this.SelectedForm = null;
                return false;
            }

            // The form id is taken from the grid row's first column, not by column name.
            int iFormId = _sdf.AppDb.GetValue_int(drForm, 0, false);
            // The full record is looked up again through the forms master; a null result makes the
            // selection fail.
            this.SelectedForm = _sdf.FormsMaster.GetRow(iFormId);

            return (this.SelectedForm != null);
        }
        private void SimpleButtonAccept_Click(object sender, EventArgs e)
        {
            try
            {
                if (this.SelectForm())
                {
                    this.DialogResult = System.Windows.Forms.DialogResult.OK;
                    this.Close();
                }
                else
                {
                    // The dialog stays open when nothing valid is focused.
                    Alerts.Show("", "Error seleccionando formulario", "");
                }
            }
            catch (Exception ex)
            {
                Alerts.Show(ex);
            }
        }
        #endregion
    }
}

/*
 * Steps through the pages of one form record, one page at a time. The constructor stores the data
 * source, the form row and an optional start page. Shown checks them, counts the pages, fills the
 * header labels and button images, then calls ShowCurrentPage. ShowCurrentPage updates the buttons
 * and the "order/count" label and draws the page layout into LayoutC. Next and Previous replace
 * _pageRow through the pages table and call ShowCurrentPage again; Next closes the form once the
 * last page is showing.
 */
using DevExpress.XtraBars.Alerter;
using DevExpress.XtraEditors;
using DXF = DxFW.Documents;
using DxFW.Editors;
using DxFW.Images;
using DxFW.Win;
using VALRITO.Data;
using StrMaestroDX.DataForms;
using System;
using System.Windows.Forms;
using DxFW;

namespace SymeNexW
{
    public partial class FrmForm : DevExpress.XtraEditors.XtraForm
    {
        __SDF _sdf;
        IRow _formRow;
        IRow _pageRow;
        int _pagesCount;
        System.Data.DataTable _dtPages;

        /// <summary>
        /// Both are false when no page is loaded. IsLastPage compares against _pagesCount, which is
        /// only set in Shown.
        /// </summary>
        public bool IsFirstPage => _pageRow == null ? false : _pageRow.GetOrder == 1;
        public bool IsLastPage => _pageRow == null ? false : _pageRow.GetOrder == _pagesCount;
        public bool PageLoaded => _pageRow != null;

        /// <summary>
        /// If pageRow is null, ShowCurrentPage starts at the form's first page.
        /// </summary>
        public FrmForm(__SDF sdf, IRow formRow, IRow pageRow = null)
        {
            InitializeComponent();
            _sdf = sdf;
            _formRow = formRow;
            _pageRow = pageRow;
        }

        /// <summary>
        /// Clears the design-time "8/19" sample text so it never shows before Shown fills the
        /// label.
        /// </summary>
        private void FrmForm_Load(object sender, EventArgs e) => LabelControlInfoPages.Text = string.Empty;

        private void FrmForm_Shown(object sender, EventArgs e)
        {
            try
            {
                // The return matters: without it, the code below would run against a null form or
                // data source while the form is closing.
                if (_formRow == null || _sdf == null)
                {
                    Alerts.Show("DataForms", "Formulario no encontrado");
                    this.Close();
                    return;
                }
                _pagesCount = _sdf.PagesTable.GetFormPagesCount(_formRow);
                // No pages only warns and disables Info. Execution goes on, so the header is still
                // filled and ShowCurrentPage still runs.
                if(_pagesCount == 0)
                {
                    Alerts.Show("DataForms", "No hay páginas");
                    SimpleButtonInfo.Enabled = false;
                }
                // The filter string embeds the form id; for id 7 it reads "FormId=7".
                _sdf.PagesTable.SetOrder($"FormId={_formRow.Id}");
                _pageRow?.Invalidate();
                _dtPages = _sdf.PagesTable.GetFormPages(_formRow, "*");
                LabelControlFormId.Text = _formRow.Id.ToString();
                LabelControlFormCode.Text = $"{_formRow.CodesJoin("\t")} - {_formRow.GetName}";
                DxFW.Editors.Button.SetSvgImage(SimpleButtonInfo, ImageKeys.Information, 25, ImageLocation.TopLeft);
                DxFW.Editors.Button.SetSvgImage(SimpleButtonPrevious, ImageKeys.MoveLeft, 25, ImageLocation.TopCenter);
                DxFW.Editors.Button.SetSvgImage(SimpleButtonNext, ImageKeys.MoveRight, 25, ImageLocation.TopCenter);
                ShowCurrentPage();
            }
            catch (Exception ex)
            {
                Alerts.Show(ex);
            }
        }

        bool ShowCurrentPage()
        {
            // Example: a page with order 1 of 3 shows "1/3", disables Previous and keeps
            // "Siguiente". Order 3 of 3 changes Next to "Cerrar". With no page, order is 0, so the
            // label reads "0/N".
            if (_pageRow == null) _pageRow = _sdf.PagesMaster.PagesTable.GetFirstPage(_formRow);
            SimpleButtonInfo.Enabled = PageLoaded;
            SimpleButtonPrevious.Enabled = PageLoaded && !IsFirstPage;
            string pageId = _pageRow?.Id.ToString() ?? "(No hay página)";
            string pageCode = _pageRow?.CodesJoin("\t") ?? string.Empty;
            LabelControlPageId.Text = pageId;
            LabelControlPageCode.Text = pageCode;
            var order = _pageRow?.GetOrder ?? 0;
            LabelControlInfoPages.Text = $"{order}/{_pagesCount}";
            // This second assignment overrides the one above and is the value that takes effect.
            SimpleButtonPrevious.Enabled = PageLoaded && order > 1;
            if (order == _pagesCount)
            {
                SimpleButtonNext.Text = "(F3) Cerrar";
            }
            else
            {
                SimpleButtonNext.Text = "(F3) Siguiente";
            }
            _sdf.PagesMaster.ShowPageLayout(_pageRow, LayoutC);
            return true;
        }

        private void SimpleButtonNext_Click(object sender, EventArgs e)
        {
            try
            {
                if (IsLastPage)
                {
                    Close();
                }
                else
                {
                    _pageRow = _sdf.PagesMaster.PagesTable.GetNextPage(_formRow, _pageRow);
                    ShowCurrentPage();
                }
            }
            catch (Exception ex)
            {
                Alerts.Show(ex);
            }
        }

        private void SimpleButtonInfo_Click(object sender, EventArgs e)
        {
            try
            {
                // The null-conditionals give null when no page is loaded, and IsNullOrWhiteSpace
                // treats that the same as empty notes.
                string notes = _pageRow?.GetValue_s(_pageRow?.TableDefinition.NotesColumn);
                if (string.IsNullOrWhiteSpace(notes))
                {
                    Alerts.Show("NOTAS", "No hay notas asociadas a la página");
                    return;
                }
                MessageBox.Show(notes, "NOTAS", MessageBoxButtons.OK, MessageBoxIcon.Information);
            }
            catch (Exception ex)
            {
                Alerts.Show(ex);
            }
        }

        private void SimpleButtonPrevious_Click(object sender, EventArgs e)
        {
            try
            {
                // The Previous button is already disabled on page 1; this return guards any other
                // call path.
                if (IsFirstPage)
                {
                    return;
                }
                _pageRow = _sdf.PagesMaster.PagesTable.GetPreviousPage(_formRow, _pageRow);
                ShowCurrentPage();
            }
            catch (Exception ex)
            {
                Alerts.Show(ex);
            }
        }
    }
}

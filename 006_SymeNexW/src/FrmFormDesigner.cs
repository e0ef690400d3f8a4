/*
 * Lets a user work on one stored form: browse its pages, add or edit pages, reorder them and add
 * controls to the current page. The constructor only stores the data entry point and the form row,
 * and Shown does the first load: ribbon images, status-bar captions, then a move to the first
 * page. The shared state is `_pageRow`. Navigation, new-page and page-properties handlers change
 * it, then call `ShowCurrentPage`, which refreshes the page captions and asks `PagesMaster` to
 * render that page into `LayoutC`. Most handlers catch exceptions and show them as alerts instead
 * of letting them escape the event.
 */
using VALRITO;
using VALRITO.Data;
using System;
using System.ComponentModel;
using System.Windows.Forms;
using DevExpress.XtraBars;
using DxFW;
using DxFW.Images;
using FenraNex;

namespace SymeNexW
{
    public partial class FrmFormDesigner : DevExpress.XtraBars.Ribbon.RibbonForm
    {

        /// <summary>
        /// The form record being designed. When it is null, Shown shows an alert and closes the
        /// window, and `MovePage` clears the current page.
        /// </summary>
        private IRow _formRow;
        /// <summary>
        /// Yields 0 when there is no form row, so a page created then would get `FormId=0`.
        /// </summary>
        private int _formId => _formRow?.Id ?? 0;

        /// <summary>
        /// Source of the forms, pages and controls masters that every data lookup and edit dialog
        /// in this class goes through.
        /// </summary>
        private __SDF _sdf;
        /// <summary>
        /// The page shown in the designer; null means no page. Several handlers pass it on even
        /// when null, so callers of the masters must accept that.
        /// </summary>
        private IRow _pageRow;

        /// <summary>
        /// `InitializeComponent` runs first so the designer fields exist; no data is read until
        /// Shown.
        /// </summary>
        public FrmFormDesigner(__SDF sdf, IRow formRow)
        {
            InitializeComponent();
            _sdf = sdf;
            _formRow = formRow;
        }

        private void FrmFormDesigner_Load(object sender, EventArgs e)
        {

        }

        /// <summary>
        /// Being async void, this handler wraps every step in try/catch so a failure becomes an
        /// alert rather than an unhandled exception.
        /// </summary>
        private async void FrmFormDesigner_Shown(object sender, EventArgs e)
        {

            try
            {

                // Awaited before anything else, so the form's data fills in only after this has
                // finished.
                await DxFW.Bars.LoadItemsImagesAsync(this.RibbonControlFormDesigner.Manager);

                if (_formRow == null)
                {
                    DxFW.Alerts.Show("DataForms", "Formulario no encontrado");
                    this.Close();
                }
                else
                {
                    BarStaticItemFormId.Caption = $"Id formulario: {_formRow.Id}";
                    BarStaticItemFormCode.Caption = "Código form.: " + _formRow.CodesJoin();
                    BarStaticItemFormName.Caption = "Nombre form.: " + _formRow.GetName;

                    // For a form with Id 5 the title reads "Formulario (5) - " followed by its
                    // joined codes.
                    this.Text = $"Formulario ({_formRow.Id}) - {_formRow.CodesJoin()}";

                    // Also refreshes the page captions and layout; if no page is found, `_pageRow`
                    // stays null and the captions show "(No hay página)".
                    this.MovePage(RowPositions.First);
                }

                DxFW.Editors.Button.SetSvgImage(SimpleButtonControlCancelChanges, ImageKeys.Undo);
                DxFW.Editors.Button.SetSvgImage(SimpleButtonControlProperties, ImageKeys.Properties);
                DxFW.Editors.Button.SetSvgImage(SimpleButtonControlSaveChanges, ImageKeys.Save);
                DxFW.Editors.Button.SetSvgImage(SimpleButtonControlOrderMinus, ImageKeys.MinusGreen, 16, DevExpress.XtraEditors.ImageLocation.MiddleLeft);
                DxFW.Editors.Button.SetSvgImage(SimpleButtonControlOrderPlus, ImageKeys.PlusGreen, 16, DevExpress.XtraEditors.ImageLocation.MiddleLeft);
                

            }
            catch (Exception ex)
            {
                DxFW.Alerts.Show(ex);
            }

        }

        /// <summary>
        /// Must be called after every change to `_pageRow`, since the captions and the layout are
        /// not bound to it. Returns whatever the layout rendering reports.
        /// </summary>
        private bool ShowCurrentPage()
        {

            if (_pageRow == null)
            {
                BarStaticItemCurrentPageId.Caption = "Id:(No hay página)";
                BarStaticItemCurrentPageCode.Caption = "Code:(No hay página)";
                BarStaticItemCurrentPageCode.Description = "";
            }
            else
            {
                BarStaticItemCurrentPageId.Caption = $"Id página: {_pageRow.Id}";
                BarStaticItemCurrentPageCode.Caption = "Página: " + _pageRow.CodesJoin();
                BarStaticItemCurrentPageCode.Description = "Nombre de página: " + _pageRow.GetName;
            }

            return ShowPageLayout();

        }

        private bool ShowPageLayout()
        {
            return _sdf.PagesMaster.ShowPageLayout(_pageRow, LayoutC);
        }

        /// <summary>
        /// Picks a page relative to the form and the current page. When the lookup returns null,
        /// `_pageRow` keeps its old value and the view is simply redrawn. For example, a Next that
        /// finds nothing leaves the same page on screen. Returns false on exception or when there
        /// is no form.
        /// </summary>
        private bool MovePage(RowPositions position)
        {

            try
            {

                if (_formRow == null)
                {
                    // Clears the page and returns without touching captions or layout.
                    this._pageRow = null;
                    return false;
                }
                IRow pageRow = null;
                switch (position)
                {
                    case RowPositions.First:
                        pageRow = _sdf.PagesMaster.PagesTable.GetFirstPage(_formRow);
                        break;
                    case RowPositions.Previous:
                        // Previous and Next pass the current page, which can still be null when
                        // the form has no pages.
                        pageRow = _sdf.PagesMaster.PagesTable.GetPreviousPage(_formRow, _pageRow);
                        break;
                    case RowPositions.Next:
                        pageRow = _sdf.PagesMaster.PagesTable.GetNextPage(_formRow, _pageRow);
                        break;
                    case RowPositions.Last:
                        pageRow = _sdf.PagesMaster.PagesTable.GetLastPage(_formRow);
                        break;
                }
                if (pageRow != null) {
                    this._pageRow = pageRow;
                }
                return ShowCurrentPage();

            }
            catch (Exception ex)
            {
                DxFW.Alerts.Show(ex);
                return false;
            }

        }

        private void BarButtonItemFormProperties_ItemClick(object sender, ItemClickEventArgs e)
        {

            try
            {
                // Passes the underlying data row, or null when there is no form row.
                _sdf.FormsMaster.WinPantallaEditar(_formRow?.GetDataRow);
            }
            catch (Exception ex)
            {
                DxFW.Alerts.Show(ex);
            }

        }
        private void BarButtonItemFirstPage_ItemClick(object sender, ItemClickEventArgs e)
        {
            MovePage(RowPositions.First);
        }

        private void BarButtonItemPreviousPage_ItemClick(object sender, ItemClickEventArgs e)
        {
            MovePage(RowPositions.Previous);
        }

        private void BarButtonItemNextPage_ItemClick(object sender, ItemClickEventArgs e)
        {
            MovePage(RowPositions.Next);
        }

        private void BarButtonItemLastPage_ItemClick(object sender, ItemClickEventArgs e)
        {
            MovePage(RowPositions.Last);
        }

        private void BarButtonItemNewPage_ItemClick(object sender, ItemClickEventArgs e)
        {

            try
            {

                // With `_formId` 5 this is "FormId=5", so the new page is created under this form.
                var defaultFields = $"FormId={_formId}";

                IRow pageRow = null;
                // The dialog fills `pageRow` through ref; that row becomes current only when the
                // dialog returns OK.
                var dr = _sdf.PagesMaster.WinPantallaNuevo(ref pageRow, defaultFields: defaultFields);

                if (dr == DialogResult.OK)
                {
                    this._pageRow = pageRow;
                    this.ShowCurrentPage();
                }

            }
            catch (Exception ex)
            {
                DxFW.Alerts.Show(ex);
            }

        }

        private void BarButtonItemMovePageBefore_ItemClick(object sender, ItemClickEventArgs e)
        {
            // `true` moves the page earlier among pages sharing its `FormId`. Captions and layout
            // are not redrawn here.
            this._sdf.PagesMaster.PagesTable.SetOrder(_pageRow, true, "FormId");
        }

        private void BarButtonItemMovePageAfter_ItemClick(object sender, ItemClickEventArgs e)
        {
            // `false` moves the page later among pages sharing its `FormId`, with no redraw.
            this._sdf.PagesMaster.PagesTable.SetOrder(_pageRow, false, "FormId");
        }
           

        private void BarButtonItemPageProperties_ItemClick(object sender, ItemClickEventArgs e)
        {

            try
            {

                if (_pageRow == null)
                {
                    DxFW.Alerts.Show("Mostrar propiedades de página", "No hay página");
                    return;
                }

                // By ref so the edit dialog can replace `_pageRow`; the page is redrawn whatever
                // the dialog result.
                this._sdf.PagesMaster.WinPantallaEditar(ref _pageRow);
                this.ShowCurrentPage();

            }
            catch (Exception ex)
            {
                DxFW.Alerts.Show(ex);
            }

        }

        private void BarButtonItemPagePreview_ItemClick(object sender, ItemClickEventArgs e)
        {

            try
            {

                // A preview needs both the form and a page.
                if (_formRow == null || _pageRow == null)
                {
                    DxFW.Alerts.Show("Vista previa", "No hay página");
                    return;
                }

                _sdf.PagesMaster.ShowPage(_formRow, _pageRow);

            }
            catch (Exception ex)
            {
                DxFW.Alerts.Show(ex);
            }

        }

        #region Añadir controles

        /// <summary>
        /// Adds a control of the given type to the current page and redraws only when a row comes
        /// back. Returns the new row, or null after showing an alert on failure. The ribbon
        /// handlers below ignore the returned row.
        /// </summary>
        private IRow AddControl(ControlsTypes controlType)
        {

            try
            {

                var row = _sdf.ControlsMaster.AddControl(_pageRow, controlType);

                if (row != null)
                {
                    this.ShowCurrentPage();
                }

                return row;

            }
            catch (Exception ex)
            {
                DxFW.Alerts.Show(ex);
                return null;
            }

        }

        /// <summary>
        /// Each of these handlers maps one ribbon button to one control type.
        /// </summary>
        private void BarButtonItemPanel_ItemClick(object sender, ItemClickEventArgs e)
        {
            AddControl(ControlsTypes.Panel);
        }

        private void BarButtonItemGroup_ItemClick(object sender, ItemClickEventArgs e)
        {
            AddControl(ControlsTypes.Group);
        }

        private void BarButtonItemLabel_ItemClick(object sender, ItemClickEventArgs e)
        {
            AddControl(ControlsTypes.Label);
        }

        private void BarButtonItemTextEdit_ItemClick(object sender, ItemClickEventArgs e)
        {
            AddControl(ControlsTypes.Text);
        }

        private void BarButtonItemComboBox_ItemClick(object sender, ItemClickEventArgs e)
        {
            AddControl(ControlsTypes.Combo);
        }

        private void BarButtonItemRadio_ItemClick(object sender, ItemClickEventArgs e)
        {
            AddControl(ControlsTypes.Radio);
        }

        private void BarButtonItemOption_ItemClick(object sender, ItemClickEventArgs e)
        {
            AddControl(ControlsTypes.Option);
        }

        private void BarButtonItemCheck_ItemClick(object sender, ItemClickEventArgs e)
        {
            AddControl(ControlsTypes.Check);
        }

        private void BarButtonItemImage_ItemClick(object sender, ItemClickEventArgs e)
        {
            AddControl(ControlsTypes.Image);
        }
        #endregion


    }

}

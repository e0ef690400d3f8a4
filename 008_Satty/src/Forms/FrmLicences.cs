/*
 * Shows two licence lists, the user's own and their end users', on tabs, next to a pane with
 * detail and quotes grids. Load restores the saved window position and split orientation, and
 * FormClosing saves them again. Shown loads the ribbon images, then fills both lists from
 * _sattyApp. A selection change in either list reloads the detail grid for the focused row. Ribbon
 * commands copy grids or a licence ULID, refresh the active list, and open the onboarding dialog
 * to create a licence.
 */
using VALRITO.Satty;
using VALRITO.Satty.Models;
using DxFW;
using System;
using System.Collections.Generic;
using System.Threading.Tasks;
using System.Windows.Forms;

namespace Satty.Forms {
    public partial class FrmLicences : DevExpress.XtraBars.Ribbon.RibbonForm {

        /// <summary>
        /// All licence data comes from this object. Every refresh method calls it.
        /// </summary>
        private __Satty _sattyApp;
        public FrmLicences(__Satty sattyApp) {
            InitializeComponent();
            _sattyApp = sattyApp;
        }


        #region FORM

        private void FrmLicences_Load(object sender, EventArgs e) {
            try {
                DxFW.Forms.Position.Read(this, "", true, "");
                // A checked toggle means a vertical split, so it is the inverse of Horizontal. If
                // this fires CheckedChanged, the handler just writes back the same orientation.
                BarToggleSwitchItemVertical.Checked = !SplitC.Horizontal;
            } catch (Exception ex) {
                Alerts.Show(ex);
            }
        }

        private async void FrmLicences_Shown(object sender, EventArgs e) {
            try {
                // Each refresh catches and shows its own errors, so a failure loading the own list
                // does not stop the end users' list from loading.
                await Bars.LoadItemsImagesAsync(RibbonLicences.Manager);
                await RefreshMyLicencesGridAsync();
                await RefreshEndUsersLicencesGridAsync();
            } catch (Exception ex) {
                Alerts.Show(ex);
            }
        }

        private void FrmLicences_FormClosing(object sender, FormClosingEventArgs e) {
            try {
                // The three arrays are matched by index: control, property name, value. SplitC
                // appears twice because both saved properties belong to it, so all three arrays
                // must keep the same length and order.
                DxFW.Forms.Position.Save(this, "", new Control[] { SplitC, SplitC },
                            new string[] { nameof(SplitC.Horizontal), nameof(SplitC.SplitterPosition) },
                            new object[] { SplitC.Horizontal, SplitC.SplitterPosition }, "");
            } catch (Exception ex) {
                Alerts.Show(ex);
            }
        }

        #endregion FORM



        /// <summary>
        /// Any tab other than the own-licences page falls through to the end users' view.
        /// </summary>
        private DevExpress.XtraGrid.Views.Grid.GridView GetLicenceView() {
            if (XtraTabLicences.SelectedTabPage == XtraTabPageMyLicences) return GridViewMyLicences;
            return GridViewEndUserLicences;
        }


        /// <summary>
        /// Only the list on the visible tab is reloaded. The other grid keeps its current data.
        /// </summary>
        private async Task<bool> RefreshLicencesGridAsync() {
            if (XtraTabLicences.SelectedTabPage == XtraTabPageMyLicences) return await RefreshMyLicencesGridAsync();
            return await RefreshEndUsersLicencesGridAsync();
        }

        /// <summary>
        /// On failure the error is shown, false is returned, and the grid keeps its previous
        /// DataSource.
        /// </summary>
        private async Task<bool> RefreshMyLicencesGridAsync() {
            try {
                IReadOnlyList<__LicenceInfo> licences = await _sattyApp.GetMyLicencesAsync();
                GridControlMyLicences.DataSource = licences;
                return true;
            } catch (Exception ex) {
                Alerts.Show(ex);
                return false;
            }
        }

        private async Task<bool> RefreshEndUsersLicencesGridAsync() {
            try {
                IReadOnlyList<__LicenceInfo> licences = await _sattyApp.GetEndUsersLicencesAsync();
                GridControlEndUsersLicences.DataSource = licences;
                return true;
            } catch (Exception ex) {
                Alerts.Show(ex);
                return false;
            }
        }


        /// <summary>
        /// The row is read without an alert, since this runs on every selection change. It comes
        /// from the view of the selected tab, not from the view that raised the event.
        /// </summary>
        private async Task<bool> RefreshLicenceDetailGridAsync() {

            try {

                var licence = GetFocusedRow(false);
                // With no focused licence, both detail grids are emptied and the call counts as
                // successful.
                if (licence == null) {
                    GridControlLicenceDetails.DataSource = null;
                    GridControlLicenceQuotes.DataSource = null;
                    return true;
                }

                // Only the details grid is filled here, keyed by the licence's ULID.
                IReadOnlyList<__LicenceDetailDto> details = await _sattyApp.GetLicenceDetailsAsync(licence.LicenceULID);
                GridControlLicenceDetails.DataSource=details;

                return true;
            } catch (Exception ex) {
                Alerts.Show(ex);
                return false;
            }
        }




        #region BARS

        private void BBI_LicencesCopy_ItemClick(object sender, DevExpress.XtraBars.ItemClickEventArgs e) {
            try {
                Grid.CopyToClipboard(GetLicenceView());
                Alerts.Show(textBody: "OK!\nGrid de licencias copiado");
            } catch (Exception ex) {
                Alerts.Show(ex);
            }
        }


        private void BBI_CopyDetailsGrid_ItemClick(object sender, DevExpress.XtraBars.ItemClickEventArgs e) {
            try {
                // Any detail tab other than Detalle copies the quotes grid.
                if (XtraTabDetails.SelectedTabPage == XtraTabPageDetails) Grid.CopyToClipboard(GridViewLicenceDetails);
                else Grid.CopyToClipboard(GridViewLicenceQuotes);

                Alerts.Show(textBody: "OK!\nGrid de detalle copiado");
            } catch (Exception ex) {
                Alerts.Show(ex);
            }
        }


        private void BarToggleSwitchItemVertical_CheckedChanged(object sender, DevExpress.XtraBars.ItemClickEventArgs e) {
            // Checked means vertical, so Horizontal is set to the opposite.
            SplitC.Horizontal = !BarToggleSwitchItemVertical.Checked;
        }

        #endregion BARS


        private async void BBI_Refresh_ItemClick(object sender, DevExpress.XtraBars.ItemClickEventArgs e) {
            // No try block is needed: the list refreshes catch their own exceptions.
            await RefreshLicencesGridAsync();
        }


        private async void BBI_LicencesCreate_ItemClick(object sender, DevExpress.XtraBars.ItemClickEventArgs e) {
            try {
                var frm = new FrmOnboardingAssistant(_sattyApp, "");
                // The active list is reloaded only when the dialog closes with OK.
                if (frm.ShowDialog() == DialogResult.OK) {
                    await RefreshLicencesGridAsync();
                }
            } catch (Exception ex) {
                Alerts.Show(ex);
            }
        }


        private void GridControlMyLicences_Click(object sender, EventArgs e) {

        }



        #region GRIDS

        #region GRID GENERAL

        /// <summary>
        /// Returns null when no row is focused. If the row is not a __LicenceInfo, the cast throws,
        /// the exception is shown, and null is returned.
        /// </summary>
        private __LicenceInfo GetFocusedRow(bool alertIfNull = true) {
            try {
                object licence = GetLicenceView().GetFocusedRow();
                if (licence==null && alertIfNull) Alerts.Show(textBody: "Seleccione la licencia");
                return (__LicenceInfo)licence;
            } catch (Exception ex) {
                Alerts.Show(ex);
                return null;
            }
        }

        #endregion GRID GENERAL



        #region GRID MissLicencias

        #region GRID Mylicencias

        /// <summary>
        /// Both list views route to the same detail refresh.
        /// </summary>
        private async void GridViewMyLicences_SelectionChanged(object sender, DevExpress.Data.SelectionChangedEventArgs e) {
            await RefreshLicenceDetailGridAsync();
        }


        #endregion GRID Mylicencias



        #region GRID ENDUSERSLicences

        private async void GridViewEndUserLicences_SelectionChanged(object sender, DevExpress.Data.SelectionChangedEventArgs e) {
            await RefreshLicenceDetailGridAsync();
        }

        #endregion GRID ENDUSERSLicences


        #endregion GRID Licencias

        #endregion GRIDS




        #region OPERACIONES CRUD

        private void BBI_LicencesEdit_ItemClick(object sender, DevExpress.XtraBars.ItemClickEventArgs e) {
        }


        private void BBI_CopiarULID_ItemClick(object sender, DevExpress.XtraBars.ItemClickEventArgs e) {
            try {
                // When nothing is focused, the user sees two alerts: the one from GetFocusedRow
                // and the one in the else branch.
                var licence = GetFocusedRow(true);
                if (licence != null) {
                    Clipboard.SetText(licence.LicenceULID);
                    Alerts.Show(textBody: "OK!\nULID de la licencia copiado");
                } else {
                    Alerts.Show(textBody: "¡Seleccione antes la licencia!");
                }
            } catch (Exception ex) {
                Alerts.Show(ex);
            }
        }

        #endregion OPERACIONES CRUD


    }
}

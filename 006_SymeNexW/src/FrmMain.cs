/*
 * The main MDI window of the program, holding the ribbon that opens every tool. Load builds the
 * shared __SDF instance, wires the log button, the admin-mode check item and the permission-change
 * event, and puts the user code in the status bar. Shown loads ribbon images in the background,
 * and FormClosing unhooks what Load wired. Ribbon buttons open master screens or modal dialogs
 * through _sdf, while the merge handlers remember which main page was selected while a child
 * ribbon is merged and reselect it afterwards.
 */
using System;
using System.Windows.Forms;
using DevExpress.XtraBars;
using DevExpress.XtraBars.Ribbon;
using DevExpress.XtraEditors;
using VALRITO.Log;
using DxFW;

namespace SymeNexW
{
    public partial class FrmMain : RibbonForm
    {
        /// <summary>
        /// Created in FrmMain_Load; the button handlers below dereference it with no null check, so
        /// they assume Load got past its constructor.
        /// </summary>
        private __SDF _sdf;

        public FrmMain()
        {
            InitializeComponent();
        }

        private void FrmMain_Load(object sender, EventArgs e)
        {
            try
            {
                _sdf = new __SDF(null);

                // AddHandlers reports its own exceptions, so a failure there does not reach the
                // catch below.
                AddHandlers();

                FillStatusBar();

            }
            catch (Exception ex)
            {
                Logger.Error(ex);

                // This branch runs only when _sdf and its AppDb exist, that is, when the failure
                // came after the database was reachable; if the constructor threw, _sdf stays null
                // and only the original error is shown.
                if (_sdf?.AppDb != null) 
                {
                    _sdf.CreateDbModel()?.Check();
                    // The original exception is kept as the inner exception, and the message tells
                    // the user to restart after the structure check.
                    ex = new Exception(ex.Message + "\nHemos comprobado la estructura. Vuelva a iniciar.", ex);
                }

                Alerts.Show(ex);
                return;
            }

        }

        private bool FillStatusBar() 
        {
            // With no user or no _sdf the caption becomes null, replacing the designer placeholder
            // text.
            BarStaticItemUserName.Caption = _sdf?.User?.UserCode;

            return true;
        }

        private void FrmMain_FormClosing(object sender, FormClosingEventArgs e)
        {
            // The closing is not cancelled on error, since e.Cancel is never set.
            try
            {
                RemoveHandlers();

            }
            catch (Exception ex)
            {
                Alerts.Show(ex);
                return;
            }
        }

        private async void FrmMain_Shown(object sender, EventArgs e)
        {
            try
            {
                // The await sits inside the try, so a failure in the background image load is
                // caught here rather than escaping the async void handler.
                await DxFW.Bars.LoadItemsImagesAsync(RibbonControl1.Manager);

            }
            catch (Exception ex)
            {
                Alerts.Show(ex);
                return;
            }
        }

        private bool RemoveHandlers()
        {
            try
            {
                // AddHandlers makes the same call with false; here it is made with true.
                Log_.BBI_ActivateLog(BarButtonItemLog, true);
                // Checked because Load may have failed before Authentication existed, yet closing
                // still runs this method.
                if(_sdf?.Authentication != null) 
                {
                    _sdf.Authentication.PermissionsUserChanged -= new EventHandler<VALRITO.Tools.__Authentication.UserChangedEventArgs>(PermissionsUser_Changed);
                }

                
                Authentication.BCI_AdminMode_RemoveItemClickEvents(BCI_AdminMode);
                
                return true;
            }
            catch (Exception ex)
            {
                return Alerts.Show(ex);
            }
        }
        private bool AddHandlers()
        {
            try
            {
                Log_.BBI_ActivateLog(BarButtonItemLog, false);

                // On this early return only the log button has been wired, so the admin-mode item
                // has no click events and the three database buttons keep their default enabled
                // state.
                if (_sdf?.Authentication == null) { return false; }

                Authentication.BCI_AdminMode_AddItemClickEvents(BCI_AdminMode, _sdf?.Authentication);

                // RemoveHandlers can detach this with a new delegate, because delegates compare
                // equal when target and method match.
                _sdf.Authentication.PermissionsUserChanged += new EventHandler<VALRITO.Tools.__Authentication.UserChangedEventArgs>(PermissionsUser_Changed);


                return true;
            }
            catch (Exception ex)
            {
                return Alerts.Show(ex);
            }
        }

        private void PermissionsUser_Changed(object sender, VALRITO.Tools.__Authentication.UserChangedEventArgs e)
        {
            try
            {
                
                // Runs on each permission change, not at load, so the database buttons reflect
                // admin mode only after the first such event.
                bool isAdminModeActive = _sdf.Authentication.User.IsAdminModeActive;

                BarButtonItemCheckDbModel.Enabled = isAdminModeActive;
                BarButtonItemSql.Enabled = isAdminModeActive;
                BarButtonItemDbDictionary.Enabled = isAdminModeActive;

            }
            catch (Exception ex)
            {
                Alerts.Show(ex);
                return;
            }
        }


        //****************************************************************
        //Ribbon activa
        //****************************************************************

        //Ultima página activada en la ribbon
        private RibbonPage _lastUsedRibbonPage;
        /// <summary>
        /// Falls back to the Principal page until a merge has stored another page.
        /// </summary>
        private RibbonPage LastUsedRibbonPage
        {
            get
            {
                if (_lastUsedRibbonPage == null)
                    _lastUsedRibbonPage = RibbonPageMasterData;
                return _lastUsedRibbonPage;
            }
        }


        private bool SetLastUsedRibbonPage() 
        {
            try
            {
                Logger.Debug("SetLastUsedRibbonPage. Inicio");
                Logger.Debug("SetLastUsedRibbonPage. LastUsedRibbonPage: " + LastUsedRibbonPage.Name);
                RibbonControl1.SelectedPage = LastUsedRibbonPage;
                Logger.Debug("SetLastUsedRibbonPage. RibbonControl.SelectedPage: " + RibbonControl1.SelectedPage.Name);
                Logger.Debug("SetLastUsedRibbonPage. Fin");
                return true;
            }
            catch (Exception ex)
            {
                Alerts.Show(ex);
                return false;
            }
        }
        
        
        /// <summary>
        /// When a child ribbon merges pages in, the page the user was on is stored and the first
        /// merged page is selected. For example, on Administrador, opening a child with merged
        /// pages stores Administrador and jumps to the child's first page; BeforeUnMerge then
        /// reselects Administrador. With no merged pages the stored page is left unchanged.
        /// </summary>
        private void RibbonControl1_Merge(object sender, RibbonMergeEventArgs e)
        {
            try
            {
                Logger.Debug("RibbonControl_Merge. Inicio");

                if (e.MergeOwner != null)
                {
                    if (e.MergeOwner.MergedPages.Count > 0)
                    {
                        Logger.Debug("RibbonControl_SelectedPageChanged. Cambiando _lastUsedRibbonPage a: " + RibbonControl1.SelectedPage.Name);
                        _lastUsedRibbonPage = RibbonControl1.SelectedPage;
                        e.MergeOwner.SelectedPage = e.MergeOwner.MergedPages[0];
                    }
                }
                Logger.Debug("RibbonControl_Merge. Fin");
            }
            catch (Exception ex)
            {
                Alerts.Show(ex);
            }
        }

        private void RibbonControl1_BeforeUnMerge(object sender, RibbonMergeEventArgs e)
        {
            try
            {
                Logger.Debug("RibbonControl_BeforeUnMerge. Inicio");

                // Runs before the unmerge, while the stored page is still part of the main ribbon.
                SetLastUsedRibbonPage();

                Logger.Debug("RibbonControl_BeforeUnMerge. Fin");
            }
            catch (Exception ex)
            {
                Alerts.Show(ex);
            }
        }


        private void BarButtonItemCheckDbModel_ItemClick(object sender, ItemClickEventArgs e)
        {
            try
            {

                // CreateDbModel is called on each click, and the boolean from Check picks which
                // message is shown.
                if (_sdf.CreateDbModel().Check())
                {
                    Alerts.Show("SymeNex", "Estructura comprobada correctamente");
                }
                else 
                {
                    Alerts.Show("SymeNex", "Hubo errores comprobando");
                }

            }
            catch (Exception ex)
            {
                Alerts.Show(ex);
                return;
            }
        }






        private void BarButtonItemForms_ItemClick(object sender, ItemClickEventArgs e)
        {
            try
            {
                // Each master button hands the main form to the matching master object on _sdf; no
                // window is created in this class.
                _sdf.FormsMaster.WinPantallaMaestro(this);

            }
            catch (Exception ex)
            {
                Alerts.Show(ex);
                return;
            }
        }

        private void BarButtonItemUsers_ItemClick(object sender, ItemClickEventArgs e)
        {
            try
            {
                _sdf.UsersMaster.WinPantallaMaestro(this);
            }
            catch (Exception ex)
            {
                Alerts.Show(ex);
                return;
            }
        }

        private void BarButtonItemGroups_ItemClick(object sender, ItemClickEventArgs e)
        {
            try
            {
                _sdf.GroupsMaster.WinPantallaMaestro(this);
            }
            catch (Exception ex)
            {
                Alerts.Show(ex);
                return;
            }
        }

        private void BarButtonItemPages_ItemClick(object sender, ItemClickEventArgs e)
        {
            try
            {
                _sdf.PagesMaster.WinPantallaMaestro(this);

            }
            catch (Exception ex)
            {
                Alerts.Show(ex);
                return;
            }
        }
      
        private void BarButtonItemControls_ItemClick(object sender, ItemClickEventArgs e)
        {
            try
            {
                _sdf.ControlsMaster.WinPantallaMaestro(this);

            }
            catch (Exception ex)
            {
                Alerts.Show(ex);
                return;
            }
        }

        private void BarButtonItemDataSources_ItemClick(object sender, ItemClickEventArgs e)
        {
            try
            {
                _sdf.DataSourcesMaster.WinPantallaMaestro(this);
            }
            catch (Exception ex)
            {
                Alerts.Show(ex);
                return;
            }
        }

        private void BarButtonItemSql_ItemClick(object sender, ItemClickEventArgs e)
        {
            try
            {
                // The SQL dialog opens only when this check returns true, in addition to the
                // button being enabled by PermissionsUser_Changed; otherwise the click does
                // nothing.
                if (_sdf.Authentication.IsAdminModeActive(true))
                {
                    var frm = new StrDX.XF_SqlQuery(_sdf.AppDb);
                    frm.ShowDialog();
                }

            }
            catch (Exception ex)
            {
                Alerts.Show(ex);
                return;
            }
        }


        private void BarButtonItemDbDictionary_ItemClick(object sender, ItemClickEventArgs e)
        {
            try
            {
                // Unlike the SQL button, there is no admin check here; access depends only on the
                // Enabled state set in PermissionsUser_Changed.
                var frm = new SW.FrmDiccionario(_sdf.AppDb, null);
                frm.ShowDialog();
            }
            catch (Exception ex)
            {
                Alerts.Show(ex);
                return;
            }
        }

        private void RibbonControl1_Click(object sender, EventArgs e)
        {

        }

        private void BarButtonItemLog_ItemClick(object sender, ItemClickEventArgs e)
        {

        }

        private void BarButtonItemSelectForm_ItemClick(object sender, ItemClickEventArgs e)
        {
            try
            {

                FrmSelectForm frm = new FrmSelectForm(_sdf);
                // Shown as a non-modal MDI child, so Show returns at once and the choice can only
                // be read once the form closes.
                frm.MdiParent = this;
                // The chosen form is shown as the Forms master's "Mostrar formulario" shows it.
                frm.FormClosed += (s, a) => ShowSelectedForm(frm);
                frm.Show();

            }
            catch (Exception ex)
            {
                Alerts.Show(ex);
                return;
            }
        }

        private void ShowSelectedForm(FrmSelectForm frm)
        {
            try
            {
                // A cancelled selection, or OK with no form chosen, closes quietly without opening
                // anything.
                if (frm.DialogResult != DialogResult.OK || frm.SelectedForm == null) return;
                FrmForm fr = new FrmForm(_sdf, frm.SelectedForm, null);
                // The chosen form opens as another MDI child, so its ribbon merges into the main
                // one through RibbonControl1_Merge.
                fr.MdiParent = this;
                fr.Show();
            }
            catch (Exception ex)
            {
                Alerts.Show(ex);
            }
        }
    }
}

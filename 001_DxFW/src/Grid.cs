/*
 * Static helpers that let callers work with a DevExpress grid without knowing which of four view
 * kinds it shows: grid, card, tile or WinExplorer. Most operations come in pairs. The GridControl
 * overload passes its DefaultView on, and a null control becomes a null view. The BaseView
 * overload type-tests the view and calls the matching member, or returns false, null, string.Empty
 * or int.MinValue when the view is none of the four. Layout files are named from the view kind, a
 * list type and a hash of a list code. Further helpers hook the find panel, fill a GridView from
 * tab-separated text or the clipboard, and copy rows to the clipboard.
 */
using System;
using System.IO;
using System.Linq;
using System.Data;
using System.Windows.Forms;
using DevExpress.Drawing;
using DevExpress.Export;
using DevExpress.Utils;
using DevExpress.XtraBars.Alerter;
using DevExpress.XtraExport;
using DevExpress.XtraGrid;
using DevExpress.XtraGrid.Columns;
using DevExpress.XtraGrid.Controls;
using DevExpress.XtraGrid.Views.Base;
using DevExpress.XtraGrid.Views.Grid;
using DevExpress.XtraGrid.Views.Card;

using DevExpress.XtraGrid.Views.Tile;
using DevExpress.XtraGrid.Views.WinExplorer;
using VALRITO;
using VALRITO.Types;
using Image = System.Drawing.Image;
using Control = System.Windows.Forms.Control;
using DevExpress.Pdf;

namespace DxFW
{
    /// <summary>
    /// Holds no fields; every member works only on the control or view passed to it.
    /// </summary>
    public static class Grid
    {

        #region Selección de filas
        public static int[] GetSelectedRows(GridControl gridControl)
        {
            // A null gridControl gives a null view, which fails every type test in the BaseView
            // overload and yields null.
            return GetSelectedRows(gridControl?.DefaultView);
        }
        /// <summary>
        /// Null, not an empty array, means the view is null or of an unsupported kind, so callers
        /// must check for null before reading Length, as GetSelection does.
        /// </summary>
        public static int[] GetSelectedRows(BaseView view)
        {
            if (view is GridView gridView) return gridView.GetSelectedRows();

            if (view is CardView cardView) return cardView.GetSelectedRows();

            if (view is TileView tileView) return tileView.GetSelectedRows();

            if (view is WinExplorerView winExplorerView) return winExplorerView.GetSelectedRows();

            return null;
        }



        /// <summary>
        /// Maps a row handle to its DataRow through the concrete view type; a null or unsupported
        /// view yields null.
        /// </summary>
        public static DataRow GetDataRow(BaseView view, int rowHandle)
        {
            if (view is GridView gridView) return gridView.GetDataRow(rowHandle);

            if (view is CardView cardView) return cardView.GetDataRow(rowHandle);

            if (view is TileView tileView) return tileView.GetDataRow(rowHandle);

            if (view is WinExplorerView winExplorerView) return winExplorerView.GetDataRow(rowHandle);

            return null;
        }

        public static DataRow GetFocusedDataRow(GridControl gridControl)
        {
            return GetFocusedDataRow(gridControl?.DefaultView);
        }
        /// <summary>
        /// Returns null for a null or unsupported view; otherwise the result is whatever the
        /// concrete view reports for its focused row.
        /// </summary>
        public static DataRow GetFocusedDataRow(BaseView view)
        {
            if (view is GridView gridView) return gridView.GetFocusedDataRow();

            if (view is CardView cardView) return cardView.GetFocusedDataRow();

            if (view is TileView tileView) return tileView.GetFocusedDataRow();

            if (view is WinExplorerView winExplorerView) return winExplorerView.GetFocusedDataRow();

            return null;

        }



        public static DataTable GetSelection(GridControl gridControl)
        {
            return GetSelection(gridControl?.DefaultView);
        }
        /// <summary>
        /// Builds a new table holding copies of the selected rows. It gets the handles, finds the
        /// table behind the control's DataSource and DataMember, clones its schema and imports each
        /// selected row in the order the handles were returned. It returns null when nothing is
        /// selected, the view is unsupported or the data source yields no table.
        /// </summary>
        public static DataTable GetSelection(BaseView view)
        {
            int[] selectedRows = GetSelectedRows(view);
            if (selectedRows == null || selectedRows.Length == 0)
                return null;
            
            // The view is known to be non-null here, because GetSelectedRows returns a non-empty
            // array only for one of the four supported view kinds.
            var gridControl = view.GridControl;
            var dt = DataTable_.GetDataTableFromDataSource(gridControl.DataSource, gridControl.DataMember);
            if (dt != null)
            {
                // Clone copies only the columns and constraints, so the result starts with no rows
                // and the bound table is left unchanged.
                dt = dt.Clone();
                foreach (int i in selectedRows)
                {
                    // Negative handles, such as DevExpress group rows, are skipped, so only data
                    // rows are imported.
                    if (i < 0) continue;
                    dt.ImportRow(GetDataRow(view, i));
                }
            }
            return dt;
        }
        //End Selección de filas
        #endregion





        #region focus & selection por mouse
        public static bool SelectRow(GridControl gridControl, int rowHandle)
        {
            return SelectRow(gridControl?.DefaultView, rowHandle);
        }
        /// <summary>
        /// Adds the row to the existing selection without clearing it first. True only means the
        /// view kind was recognized and the call was made, not that a row became selected.
        /// </summary>
        public static bool SelectRow(BaseView view, int rowHandle)
        {
            if (view is GridView gridView)
            {
                gridView.SelectRow(rowHandle);
                return true;
            }

            if (view is CardView cardView)
            {
                cardView.SelectRow(rowHandle);
                return true;
            }

            if (view is TileView tileView)
            {
                tileView.SelectRow(rowHandle);
                return true;
            }

            if (view is WinExplorerView winExplorerView)
            {
                winExplorerView.SelectRow(rowHandle);
                return true;
            }

            return false;

        }

        public static bool ClearSelection(GridControl gridControl)
        {
            return ClearSelection(gridControl?.DefaultView);
        }
        /// <summary>
        /// As with SelectRow, true means only that the view kind was recognized.
        /// </summary>
        public static bool ClearSelection(BaseView view)
        {
            if (view is GridView gridView)
            {
                gridView.ClearSelection();
                return true;
            }

            if (view is CardView cardView)
            {
                cardView.ClearSelection();
                return true;
            }

            if (view is TileView tileView)
            {
                tileView.ClearSelection();
                return true;
            }

            if (view is WinExplorerView winExplorerView)
            {
                winExplorerView.ClearSelection();
                return true;
            }

            return false;

        }

        public static int GetFocusedRowHandle(GridControl gridControl)
        {
            return GetFocusedRowHandle(gridControl?.DefaultView);
        }
        /// <summary>
        /// int.MinValue is returned when the view is null or not one of the four supported kinds.
        /// </summary>
        public static int GetFocusedRowHandle(BaseView view)
        {
            if (view is GridView gridView) return gridView.FocusedRowHandle;

            if (view is CardView cardView) return cardView.FocusedRowHandle;

            if (view is TileView tileView) return tileView.FocusedRowHandle;

            if (view is WinExplorerView winExplorerView) return winExplorerView.FocusedRowHandle;

            return int.MinValue;
        }

        public static bool SetFocusedRowHandle(GridControl gridControl, int rowHandle)
        {
            return SetFocusedRowHandle(gridControl?.DefaultView, rowHandle);
        }
        /// <summary>
        /// True means only that the handle was assigned to a recognized view; DevExpress decides
        /// where focus actually lands.
        /// </summary>
        public static bool SetFocusedRowHandle(BaseView view, int rowHandle)
        {
            if (view is GridView gridView)
            {
                gridView.FocusedRowHandle = rowHandle;
                return true;
            }

            if (view is CardView cardView)
            {
                cardView.FocusedRowHandle = rowHandle;
                return true;
            }

            if (view is TileView tileView)
            {
                tileView.FocusedRowHandle = rowHandle;
                return true;
            }

            if (view is WinExplorerView winExplorerView)
            {
                winExplorerView.FocusedRowHandle = rowHandle;
                return true;
            }
            return false;
        }

        /// <summary>
        /// Mueve el foco a la fila indicada, limpia la selección y selecciona la fila con foco.
        /// </summary>
        public static bool FocusAndSelect(GridControl gridControl, int rowHandle)
        {
            return FocusAndSelect(gridControl?.DefaultView, rowHandle);
        }
        /// <summary>
        /// Focus is set first, then the selection is cleared. The row selected is the handle read
        /// back from the view, not the requested one, so the selection follows wherever focus
        /// really went. If SetFocusedRowHandle returns false (null or unsupported view), the
        /// selection is left untouched.
        /// </summary>
        public static bool FocusAndSelect(BaseView view, int rowHandle)
        {
            if (SetFocusedRowHandle(view, rowHandle))
            {
                ClearSelection(view);
                return SelectRow(view, GetFocusedRowHandle(view));
            }
            return false;
        }
        //End focus & selection por mouse
        #endregion




        #region Find Panel methods

        public static bool SetFindPanelText(GridControl gridControl, string filterText)
        {

            // The FindControl is looked up only among the grid's direct child controls.
            FindControl find = GetFindControl(gridControl); //no está en DevExpress.XtraEditors, cuesta verlo en el DevExpress.XtraGrid.Controls.FindControl

            // When the grid has no FindControl child, no text is set and false is returned.
            if (find == null) return false;

            find.SetFilterText(filterText);
            return true;
        }




    /// <summary>
    /// Subscribe or remove subscription to a method in which when the user presses the Intro key in the find control the currently focused row is changed to the next row in the grid.
    /// </summary>
    /// <param name="gridControl"></param>
    /// <param name="remove">Remove subscription</param>
    /// <returns></returns>
    public static bool FindPanel_IntroKeyDown_FocusGrid(GridControl gridControl, bool remove)
        {
            try
            {
                // The editor is found by its control name through GetFindControlEdit; if none
                // exists, nothing is subscribed and false is returned.
                var control = GetFindControlEdit(gridControl);
                if (control == null)
                {
                    return false;
                }

                // The handler is one static method, so removing it undoes an earlier subscription.
                // Each call with remove set to false adds one more subscription, so add and remove
                // calls should be paired.
                if (remove)
                {
                    control.KeyDown -= FindControl_KeyDown;
                }
                else
                {
                    control.KeyDown += FindControl_KeyDown;
                }
                return true;
            }
            catch (Exception e)
            {
                // Exceptions are reported through Alerts.Show and turned into a false result
                // instead of being propagated.
                Alerts.Show(e);
                return false;
            }
        }

        /// <summary>
        /// On Return, it sends a Down arrow keystroke through SendKeys to the active application
        /// instead of moving the focused row directly. e.Handled is left unchanged, so the Return
        /// key continues through normal processing.
        /// </summary>
        static void FindControl_KeyDown(object sender, KeyEventArgs e)
        {
            if (e.KeyCode == Keys.Return)
            {
                SendKeys.Send("{DOWN}");
            }
        }


        /// <summary>
        /// Searches all nested children (searchAllChildren is true) for a control named "teFind"
        /// and returns the first match or null. gridControl must not be null, since it is not
        /// checked here.
        /// </summary>
        public static System.Windows.Forms.Control GetFindControlEdit(GridControl gridControl)
        {
            return gridControl.Controls.Find("teFind", true).FirstOrDefault();
        }


        /// <summary>
        /// Unlike GetFindControlEdit, only the direct children are checked; it returns the first
        /// FindControl found, or null.
        /// </summary>
        public static FindControl GetFindControl(GridControl gridControl)
        {
            foreach (Control c in gridControl.Controls)
            {
                var findControl = c as FindControl;
                if (findControl != null)
                {
                    return findControl;
                }
            }
            return null;
        }


        /// <summary>
        /// Grid cursor placed at search panel
        /// </summary>
        /// <param name="gridControl"></param>
        /// <returns></returns>
        public static bool FocusFindPanel(GridControl gridControl)
        {
            try
            {
                gridControl.Focus(); //necesario si se quiere que se posicione directamente
                
                // This method has no BaseView overload. A null gridControl throws at Focus, and
                // that exception is caught, alerted and reported as false.
                if (gridControl.DefaultView is GridView grid)
                {
                    grid.ShowFindPanel();
                    return true;
                }
                
                if (gridControl.DefaultView is CardView card)
                {
                    card.ShowFindPanel();
                    return true;
                }
                
                if (gridControl.DefaultView is TileView tileView)
                {
                    tileView.ShowFindPanel();
                    return true;
                }
                
                if (gridControl.DefaultView is WinExplorerView winView)
                {
                    winView.ShowFindPanel();
                    return true;
                }
                return false;
            }
            catch (Exception e)
            {
                Alerts.Show(e);
                return false;
            }
        }
        //End Find Panel methods
        #endregion






        #region Filter
        public static string GetFindFilterText(GridControl gridControl)
        {
            return GetFindFilterText(gridControl?.DefaultView);
        }
        /// <summary>
        /// Returns string.Empty rather than null when the view is null or unsupported.
        /// </summary>
        public static string GetFindFilterText(BaseView view)
        {
            if (view is GridView gridView) return gridView.FindFilterText;

            if (view is CardView cardView) return cardView.FindFilterText;

            if (view is TileView tileView) return tileView.FindFilterText;

            if (view is WinExplorerView winExplorerView) return winExplorerView.FindFilterText;

            return string.Empty;

        }

        public static bool SetFindFilterText(GridControl gridControl, string findFilterText)
        {
            return SetFindFilterText(gridControl?.DefaultView, findFilterText);
        }
        /// <summary>
        /// Sets the view's find filter property directly, whereas SetFindPanelText goes through the
        /// FindControl child and fails if there is none.
        /// </summary>
        public static bool SetFindFilterText(BaseView view, string findFilterText)
        {
            if (view is GridView gridView)
            {
                gridView.FindFilterText = findFilterText;
                return true;
            }

            if (view is CardView cardView)
            {
                cardView.FindFilterText = findFilterText;
                return true;
            }

            if (view is TileView tileView)
            {
                tileView.FindFilterText = findFilterText;
                return true;
            }

            if (view is WinExplorerView winExplorerView)
            {
                winExplorerView.FindFilterText = findFilterText;
                return true;
            }

            return false;
        }

        public static bool ClearColumnsFilter(GridControl gridControl)
        {
            return ClearColumnsFilter(gridControl?.DefaultView);
        }
        /// <summary>
        /// Clears only the per-column filters; the find filter text is separate, which is why
        /// SaveLayout resets both.
        /// </summary>
        public static bool ClearColumnsFilter(BaseView view)
        {
            if (view is GridView gridView)
            {
                gridView.ClearColumnsFilter();
                return true;
            }

            if (view is CardView cardView)
            {
                cardView.ClearColumnsFilter();
                return true;
            }

            if (view is TileView tileView)
            {
                tileView.ClearColumnsFilter();
                return true;
            }

            if (view is WinExplorerView winExplorerView)
            {
                winExplorerView.ClearColumnsFilter();
                return true;
            }

            return false;
        }
        //End Filter
        #endregion






        public static string GetActiveFilterString(GridControl gridControl)
        {
            return GetActiveFilterString(gridControl?.DefaultView);
        }
        /// <summary>
        /// The active filter is the view's filter criteria as text; a null or unsupported view
        /// gives string.Empty.
        /// </summary>
        public static string GetActiveFilterString(BaseView view)
        {
            if (view is GridView gridView) return gridView.ActiveFilterString;

            if (view is CardView cardView) return cardView.ActiveFilterString;

            if (view is TileView tileView) return tileView.ActiveFilterString;

            if (view is WinExplorerView winExplorerView) return winExplorerView.ActiveFilterString;

            return string.Empty;
        }

        public static bool SetActiveFilterString(GridControl gridControl, string activeFilterString)
        {
            return SetActiveFilterString(gridControl?.DefaultView, activeFilterString);
        }
        /// <summary>
        /// Assigning the string replaces the view's whole active filter rather than adding to it.
        /// </summary>
        public static bool SetActiveFilterString(BaseView view, string activeFilterString)
        {
            if (view is GridView gridView)
            {
                gridView.ActiveFilterString = activeFilterString;
                return true;
            }

            if (view is CardView cardView)
            {
                cardView.ActiveFilterString = activeFilterString;
                return true;
            }

            if (view is TileView tileView)
            {
                tileView.ActiveFilterString = activeFilterString;
                return true;
            }

            if (view is WinExplorerView winExplorerView)
            {
                winExplorerView.ActiveFilterString = activeFilterString;
                return true;
            }

            return false;

        }





        public static GridColumnCollection GetColumns(GridControl gridControl)
        {
            return GetColumns(gridControl?.DefaultView);
        }
        /// <summary>
        /// Null is returned only for a null or unsupported view, so callers guard with ?. or a
        /// count check, as Clear and ReadLayout do.
        /// </summary>
        public static GridColumnCollection GetColumns(BaseView view)
        {
            if (view is GridView gridView) return gridView.Columns;
            
            if (view is CardView cardView) return cardView.Columns;
            
            if (view is TileView tileView) return tileView.Columns;
            
            if (view is WinExplorerView winExplorerView) return winExplorerView.Columns;
            
            return null;
        }



        public static GridFormatRuleCollection GetFormatRules(GridControl gridControl)
        {
            return GetFormatRules(gridControl?.DefaultView);
        }
        /// <summary>
        /// Null is returned for a null or unsupported view; otherwise this is the view's own
        /// conditional formatting collection.
        /// </summary>
        public static GridFormatRuleCollection GetFormatRules(BaseView view)
        {
            if (view is GridView gridView) return gridView.FormatRules;

            if (view is CardView cardView) return cardView.FormatRules;

            if (view is TileView tileView) return tileView.FormatRules;

            if (view is WinExplorerView winExplorerView) return winExplorerView.FormatRules;

            return null;
        }



        public static bool SaveLayout(GridControl gridControl, string listType, string listCode, string folder = "{UserProgramData}")
        {
            return SaveLayout(gridControl?.DefaultView, listType, listCode, folder);
        }
        /// <summary>
        /// Writes the view layout to the path from GetLayoutFileName and returns false when that
        /// path is empty. The find text and column filters are cleared in the live view itself, not
        /// only in the saved file. IO errors are not caught here and reach the caller.
        /// </summary>
        public static bool SaveLayout(BaseView view, string listType, string listCode, string folder = "{UserProgramData}")
        {
            string layoutFile = GetLayoutFileName(view, listType, listCode, folder);

            if (!string.IsNullOrWhiteSpace(layoutFile))
            {
                //Limpio los filtros
                //Esto debe hacerse antes del SaveLayoutToStream !!
                SetFindFilterText(view, string.Empty);
                ClearColumnsFilter(view);



                // The StreamWriter creates or overwrites the file, but only its BaseStream is
                // used, so the layout bytes go straight to the underlying file stream.
                using (var txtWriter = new StreamWriter(layoutFile))
                {
                    var opt = new OptionsLayoutGrid();
                    opt.Columns.StoreAppearance = true; //To save the appearance settings of columns. 
                    opt.Columns.StoreAllOptions = true; //To preserve the column options.
                    opt.StoreVisualOptions = true; //=False, la grilla queda vacía
                    // These options are identical to those used in ReadLayout, so saving and
                    // restoring cover the same settings.
                    opt.Columns.RemoveOldColumns = false; 
                    opt.StoreFormatRules = true; //Se guardan las reglas de formato condicional.

                    view.SaveLayoutToStream(txtWriter.BaseStream, opt);

                    txtWriter.Close();
                }

                return true;
            }
            return false;


        }



        public static string GetLayoutFileName(BaseView view, string listType, string listCode, string folder = "{UserProgramData}")
        {

            // A blank listType or a null listCode gives an empty path. SaveLayout treats that as
            // "do not save", and ReadLayout finds no such file. An empty listCode is still
            // accepted.
            if (string.IsNullOrWhiteSpace(listType) || listCode == null)
            { 
                return string.Empty;
            }

            string strGridControl=string.Empty;
            // The prefix keeps layouts of different view kinds apart, so one list type and code
            // can hold one file per view kind.
            if (view is GridView gridView) strGridControl = "StrGrid";
            else if (view is CardView cardView) strGridControl = "StrCard";
            else if (view is TileView tileView) strGridControl = "StrTile";
            else if (view is WinExplorerView winExplorerView) strGridControl = "StrExplorer";
            else return string.Empty;



            // "{ProgramData}" maps to the shared app data folder, while "{UserData}",
            // "{UserProgramData}" and "" map to the user's folder. Any other value is used as a
            // literal folder path.
            switch (folder)
            {
                case "{ProgramData}":
                    folder = Sys.GetCommonAppDataFile();
                    break;

                case "{UserData}":
                case "{UserProgramData}":
                case "":
                    folder = Sys.GetUserAppDataFile();
                    break;

                default:
                    break;
            }


            // For example, a GridView with listType "Clientes" gives StrGrid_Clientes_ followed by
            // the hash of listCode and ".xml". The same code maps to the same file only while
            // string.GetHashCode stays stable for the runtime in use.
            var fileName = String.Format("{0}_{1}_{2}.xml", strGridControl, listType, listCode.GetHashCode());
            return Path.Combine(folder, fileName);
        }




        public static bool ReadLayout(GridControl gridControl, string listType, string listCode, string folder = "{UserProgramData}")
        {
            return ReadLayout(gridControl?.DefaultView, listType, listCode, folder);
        }
        /// <summary>
        /// Restores the layout from the file built by GetLayoutFileName. It returns true only when
        /// the file existed and the first column came back with a caption. A null view or a missing
        /// file returns false with the view untouched, and any exception is alerted and returns
        /// false.
        /// </summary>
        public static bool ReadLayout(BaseView view, string listType, string listCode, string folder = "{UserProgramData}")
        {

            try
            {
                if (view == null) return false;

                string layoutFilename = GetLayoutFileName(view, listType, listCode, folder);

                if (System.IO.File.Exists(layoutFilename))
                {
                    // Deletion is deferred until after the using block so the reader has released
                    // the file; deleting it while the StreamReader still holds it open would fail.
                    var delete = false;
                    using (var txtReader = new StreamReader(layoutFilename))
                    {
                        var opt = new OptionsLayoutGrid();
                        opt.Columns.StoreAppearance = true; //To save the appearance settings of columns. 
                        opt.Columns.StoreAllOptions = true; //To preserve the column options.
                        opt.StoreVisualOptions = true; //=False, la grilla queda vacía
                        opt.Columns.RemoveOldColumns = false; /* StoreDataSettings de FW en RestoreLayoutFromStream 
                                                               * falla porque nueva columna grilla no existe en Layout. */
                        opt.StoreFormatRules = true; //Se restauran las reglas de formato condicional.

                        view.RestoreLayoutFromStream(txtReader.BaseStream, opt);

                        var cols = GetColumns(view);
                        if (cols != null && cols.Count > 0)
                        {
                            // If the first column has empty display or caption text after
                            // restoring, the layout is treated as unusable. The file is deleted,
                            // the grid is cleared by DeleteLayoutFile, and false is returned, so
                            // the caller can fall back to its default columns.
                            if (string.IsNullOrWhiteSpace(cols[0].GetTextCaption()) || string.IsNullOrWhiteSpace(cols[0].GetCaption()))
                            {
                                delete = true;
                            }
                        }
                    }

                    if (delete)
                    {
                        DeleteLayoutFile(view, layoutFilename);
                        return false;
                    }
                    return true;
                }
                return false;
            }
            catch (Exception ex)
            {
                Alerts.Show(ex);
                return false;
            }
            

        }



        /// <summary>
        /// The view is cleared first, even when no file exists, and true is returned in that case
        /// too. showAlert only takes effect when a file was actually deleted. Failures are alerted
        /// with the file path attached and return false.
        /// </summary>
        public static bool DeleteLayoutFile(BaseView view, string layoutFile, bool showAlert = false)
        {
            try
            {
                Clear(view);

                if (System.IO.File.Exists(layoutFile))
                {
                    System.IO.File.Delete(layoutFile);
                    if (showAlert)
                    {
                        Alerts.Show("Grid Layout", "Archivo de layout eliminado",
                        layoutFile);
                    }
                }
                return true;
            }
            catch (Exception e)
            {
                Alerts.Show(new Exception("Error borrando layout: " + layoutFile, e));
                return false;
            }
        }

        public static bool DeleteLayoutFile(GridControl gridControl, string listType, string listCode, string folder = "{UserProgramData}", bool showAlert = false)
        {
            return DeleteLayoutFile(gridControl?.DefaultView, listType, listCode, folder, showAlert);
        }
        /// <summary>
        /// If GetLayoutFileName returns an empty path, File.Exists is false, so the view is still
        /// cleared and true is returned.
        /// </summary>
        public static bool DeleteLayoutFile(BaseView view, string listType, string listCode, string folder = "{UserProgramData}", bool showAlert = false)
        {
            string layoutFile = GetLayoutFileName(view, listType, listCode, folder);
            return DeleteLayoutFile(view, layoutFile, showAlert);
        }


        public static bool Clear(GridControl gridControl)
        {
            return Clear(gridControl?.DefaultView);
        }
        /// <summary>
        /// Detaches the data source and then removes the columns. A null view is a no-op that
        /// returns true. A view whose GridControl is null throws, and that is caught, alerted and
        /// reported as false.
        /// </summary>
        public static bool Clear(BaseView view)
        {
            try
            {
                if (view != null)
                {
                    view.GridControl.DataSource = null;
                    GetColumns(view)?.Clear();
                    Control_.GC_Collect(GCCollectionMode.Forced);
                }
                return true;
            }
            catch (Exception e)
            {
                Alerts.Show(e);
                return false;
            }
        }




        /// <summary>
        /// Devuelve la colección de FieldNames de las columnas de la grilla para poder definir de forma dinámica las columnas en un query SQL.
        /// </summary>
        public static string[] GetHeaders_FieldName(GridView view, bool onlyVisibleHeaders = true)
        {
            // A null view gives an empty array rather than null, so callers can enumerate the
            // result directly.
            if (view == null) { return new string[] { };  }

            // Names follow the order of the Columns collection, not the on-screen order, and
            // hidden columns are included only when onlyVisibleHeaders is false.
            return (from c in view.Columns where (!onlyVisibleHeaders || c.Visible) select c.FieldName).ToArray();
        }


        /// <summary>
        /// Devuelve los Name de las columnas de la grilla.
        /// </summary>
        /// <param name="view"></param>
        /// <param name="onlyVisibleHeaders"></param>
        /// <returns></returns>
        public static string[] GetHeaders_Name(GridView view, bool onlyVisibleHeaders = true)
        {
            if (view == null) { return new string[] { }; }
            // Same filtering and ordering as GetHeaders_FieldName, but returns each column's Name.
            return (from c in view.Columns where (!onlyVisibleHeaders || c.Visible) select c.Name).ToArray();
        }





        public static string[] GetHeaders_Caption(GridView view, bool onlyVisibleHeaders = true)
        {
            if (view == null) { return new string[] { }; }
            // Returns the raw Caption property of each column, with the same filtering and
            // ordering as the other header helpers.
            return (from c in view.Columns where (!onlyVisibleHeaders || c.Visible) select c.Caption).ToArray();
        }



        /// <summary>
        /// When appending, the current DataTable data source is passed to
        /// DataTable_.GetDataTableFromTSV as its schema. Appending to a view with no columns
        /// throws. A data source that is not a DataTable yields null, the same as not appending.
        /// </summary>
        public static bool FillFromTsvText(GridView view, string tabSepValuesText, bool appendToExistingRows = false)
        {
            DataTable originalTableSchema;
            
            if (appendToExistingRows)
            {
                if (view.Columns.Count > 0)
                {
                    originalTableSchema = view.GridControl.DataSource as DataTable;
                }
                else
                {
                    throw new Exception("No se puede anexar a las filas existentes porque el GridView no tiene columnas definidas.");
                }
            }
            else
            {
                originalTableSchema = null;
            }

            DataTable dtFromExcelClipboard = DataTable_.GetDataTableFromTSV(tabSepValuesText, originalTableSchema);

            // The returned table replaces the data source entirely, so existing rows remain only
            // if GetDataTableFromTSV carried them into the new table.
            return FillFromDataTableAndCreateColumns(view, dtFromExcelClipboard);
        }



        
        /// <summary>
        /// BeginUpdate and EndUpdate bracket the change, and EndUpdate sits in finally so the view
        /// is never left locked when assigning or populating throws. PopulateColumns rebuilds the
        /// columns from the new table, replacing any earlier column setup.
        /// </summary>
        public static bool FillFromDataTableAndCreateColumns(GridView view, System.Data.DataTable dt)
        {
            view.BeginUpdate();

            try
            {
                view.GridControl.DataSource = dt;
                view.PopulateColumns();
                return true;
            }
            catch (Exception ex)
            {
                return Alerts.Show(ex);
            }
            finally
            {
                view.EndUpdate();
            }
        }


        /// <summary>
        /// Paste Excel Data:
        /// - In Excel, select the cells you copy as a block.
        /// - When a multi-column, multi-row range is selected on a worksheet, the clipboard will store it with tabs between each cell in a row and new lines between rows.
        /// - The tab character is used to separate the item into the next column, and the new line character to move on to the next row.
        /// </summary>
        public static bool FillFromClipboardExcelData(GridView view, bool appendToExistingRows = false)
        {
            // Only the plain-text clipboard format is read. When the clipboard is empty or has no
            // text, false is returned and the grid is left untouched.
            var iData = Clipboard.GetDataObject();
            if (iData == null || !iData.GetDataPresent(DataFormats.Text)) return false;
            
            var excelData = (string)iData.GetData(DataFormats.Text);

            return FillFromTsvText(view, excelData, appendToExistingRows);
        }



        /// <summary>
        /// Copia al portapapeles todas las filas o solo las seleccionadas, con o sin cabeceras de columna.
        /// </summary>
        public static bool CopyToClipboard(BaseView view, bool onlySelectedRows = false, bool omitColumnHeaders = false)
        {
            // Only GridView is supported: a null view returns false silently, while other view
            // kinds show an alert and return false.
            try
            {
                if (view == null) return false;

                if (view is GridView gridView)
                {
                    // The original multi-select setting is saved so it can be restored after
                    // multi-select is briefly enabled to copy every row.
                    bool multiSelect = gridView.OptionsSelection.MultiSelect;
                    if (!onlySelectedRows)
                    {
                        gridView.OptionsSelection.MultiSelect = true;
                        // SelectAll replaces the user's current selection. ClearSelection after
                        // the copy leaves nothing selected, so that earlier selection is not
                        // restored.
                        gridView.SelectAll();
                    }

                    if (omitColumnHeaders)
                    {
                        gridView.OptionsClipboard.CopyColumnHeaders = DefaultBoolean.False;
                    }
                    else
                    {
                        gridView.OptionsClipboard.CopyColumnHeaders = DefaultBoolean.True;
                    }

                    gridView.CopyToClipboard();

                    if (!onlySelectedRows)
                    {
                        gridView.OptionsSelection.MultiSelect = multiSelect;
                        gridView.ClearSelection();
                    }

                    // In both branches CopyColumnHeaders ends as True once the copy is done,
                    // whatever value it held before the call.
                    if (omitColumnHeaders)
                    {
                        gridView.OptionsClipboard.CopyColumnHeaders = DefaultBoolean.True;
                    }
                    return true;
                }

                Alerts.Show("", "Opción solo disponible para vistas tipo GridView", "");
                return false;
            }
            catch (Exception ex)
            {
                return Alerts.Show(ex);
            }
        }
    }
}

/*
 * Master for the controls table, with a helper that opens the new-record window for one control
 * type on a given page.
 */
using System.Windows.Forms;
using Alert = DxFW.Alerts;

namespace SymeNexW.Tables
{
    public class __ControlsMaster : StrMaestroDX.__Maestro
    {
        #region Constructor
        private __SDF _sdf;
        public __ControlsMaster(__SDF sdf)
            : base(sdf.Cnx, sdf.ControlsTable, 300)
        {
            _sdf = sdf;
        }
        #endregion

        #region AddControl
        public VALRITO.Data.IRow AddControl(VALRITO.Data.IRow pageRow, FenraNex.ControlsTypes controlType)
        {
            if (pageRow == null)
            {
                // Without a page no window is opened and null is returned.
                Alert.Show("Agregar control", "No hay página", "");
                return null;
            }

            // The filter ties the new record to the page's Id and to the control type's enum name,
            // passed through ToSql.
            string filter = string.Format("PageId={0} AND ControlType={1}", pageRow.Id, _sdf.AppDb.ToSql(controlType.ToString()));

            VALRITO.Data.IRow controlRow = null;
            // The row is returned only when the window closes with OK; any other result gives
            // null.
            if (_sdf.ControlsMaster.WinPantallaNuevo(ref controlRow
                , null, null, filter) == DialogResult.OK)
                return controlRow;

            return null;
        }

        #endregion

    }
}

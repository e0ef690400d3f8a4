using System;
using System.Data;
using DevExpress.XtraTreeList;

namespace DxFW
{
    public static class XTreeList
    {
        /// <summary>Shows a parent/child table in the tree, each row under the row whose key is its parent value.</summary>
        public static bool FillList(TreeList treeList, DataTable dataTable, string keyFieldName, string parentFieldName)
        {
            treeList.KeyFieldName = keyFieldName;
            treeList.ParentFieldName = parentFieldName;
            treeList.DataSource = dataTable;
            return true;
        }

        public static DataRow GetFocusedRow(TreeList treeList) =>
            (treeList.GetDataRecordByNode(treeList.FocusedNode) as DataRowView)?.Row;
    }
}

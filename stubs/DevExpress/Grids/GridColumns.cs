// Stands in for the DevExpress WinForms grid columns (DevExpress.XtraGrid.Columns), not served by any registry.
using System.Collections.ObjectModel;
using System.Linq;
using System.Text.RegularExpressions;
using DevExpress.Data;
using DevExpress.Utils;
using DevExpress.XtraGrid.Views.Base;

namespace DevExpress.XtraGrid.Columns
{
    public class OptionsColumn
    {
        public bool AllowEdit { get; set; } = true;
    }

    public class GridColumn
    {
        string fieldName = "", caption = "";
        int visibleIndex = -1, width = 75;
        ColumnSortOrder sortOrder;

        public ColumnView View { get; internal set; }
        public string Name { get; set; } = "";
        public string FieldName { get => fieldName; set { fieldName = value ?? ""; Changed(); } }
        public string FieldNameSortGroup { get; set; } = "";
        public string Caption { get => caption; set { caption = value ?? ""; Changed(); } }
        public int Width { get => width; set { width = value; Changed(); } }
        public int SortIndex { get; set; } = -1;
        public OptionsColumn OptionsColumn { get; } = new OptionsColumn();
        public AppearanceObject AppearanceCell { get; } = new AppearanceObject();
        public AppearanceObject AppearanceHeader { get; } = new AppearanceObject();

        public GridColumn() { AppearanceCell.Changed += (s, e) => Changed(); AppearanceHeader.Changed += (s, e) => Changed(); }

        /// <summary>
        /// Only this column's index changes here, so two columns can end up sharing one; DevExpress
        /// moves the column to that place and shifts the other visible columns so their indexes
        /// stay in sequence.
        /// </summary>
        public int VisibleIndex { get => visibleIndex; set { visibleIndex = value < 0 ? -1 : value; Changed(); } }
        public bool Visible
        {
            get => visibleIndex >= 0;
            set
            {
                if (value == Visible) return;
                VisibleIndex = value ? (View == null ? 0 : View.Columns.Count(c => c.Visible)) : -1;
            }
        }

        public ColumnSortOrder SortOrder
        {
            get => sortOrder;
            set
            {
                if (value == sortOrder) return;
                if (value == ColumnSortOrder.None) SortIndex = -1;
                else if (SortIndex < 0) SortIndex = View == null ? 0 : View.Columns.Count(c => c.SortOrder != ColumnSortOrder.None);
                sortOrder = value;
                View?.OnSortChanged();
            }
        }

        /// <summary>The caption, or one made from the field name ("OrderDate" gives "Order Date").</summary>
        public string GetCaption() => caption != "" ? caption : Regex.Replace(fieldName.Replace('_', ' '), "(?<=[a-z0-9])(?=[A-Z])", " ");
        public string GetTextCaption() => Regex.Replace(GetCaption(), "<[^>]*>", "");
        public override string ToString() => GetTextCaption();

        void Changed() => View?.OnColumnsChanged();
    }

    public class GridColumnCollection : Collection<GridColumn>
    {
        readonly ColumnView view;
        public GridColumnCollection(ColumnView view) { this.view = view; }

        /// <summary>The column bound to that field.</summary>
        public GridColumn this[string fieldName] => ColumnByFieldName(fieldName);
        public GridColumn ColumnByFieldName(string fieldName) => this.FirstOrDefault(c => string.Equals(c.FieldName, fieldName, System.StringComparison.OrdinalIgnoreCase));


        protected override void InsertItem(int index, GridColumn item) { item.View = view; base.InsertItem(index, item); view?.OnColumnsChanged(); }
        protected override void RemoveItem(int index) { this[index].View = null; base.RemoveItem(index); view?.OnColumnsChanged(); }
        protected override void ClearItems() { foreach (var c in this) c.View = null; base.ClearItems(); view?.OnColumnsChanged(); }
    }
}

// Stands in for the DevExpress WinForms grid control (DevExpress.XtraGrid), not served by any registry:
// a UserControl that shows its DataSource in a DataGridView through its main view.
using System;
using System.Collections;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.Data;
using System.Linq;
using System.Windows.Forms;
using DevExpress.XtraGrid.Controls;
using DevExpress.XtraGrid.Views.Base;

namespace DevExpress.XtraGrid
{
    public class GridControl : UserControl, ISupportInitialize
    {
        public const int InvalidRowHandle = int.MinValue;
        public const int NewItemRowHandle = int.MinValue + 1;
        public const int AutoFilterRowHandle = int.MinValue + 2;

        internal readonly GridTable Table = new GridTable
        {
            Dock = DockStyle.Fill, AutoGenerateColumns = false, AllowUserToAddRows = false, AllowUserToDeleteRows = false,
            SelectionMode = DataGridViewSelectionMode.FullRowSelect, RowHeadersWidth = 24,
        };
        object dataSource;
        string dataMember = "";
        BaseView mainView;

        public GridControl()
        {
            ViewCollection = new ViewRepositoryCollection(this);
            Controls.Add(Table);
        }

        public ViewRepositoryCollection ViewCollection { get; }
        public object MenuManager { get; set; }

        public BaseView MainView
        {
            get => mainView;
            set
            {
                mainView = value;
                if (value == null) return;
                if (!ViewCollection.Contains(value)) ViewCollection.Add(value);
                value.GridControl = this;
                value.OnDataSourceChanged();
            }
        }

        /// <summary>The view that is shown: the main view.</summary>
        public BaseView DefaultView => mainView;

        public object DataSource
        {
            get => dataSource;
            set { dataSource = value; mainView?.OnDataSourceChanged(); }
        }

        public string DataMember
        {
            get => dataMember;
            set { dataMember = value ?? ""; mainView?.OnDataSourceChanged(); }
        }

        public void BeginUpdate() => mainView?.BeginUpdate();
        public void EndUpdate() => mainView?.EndUpdate();
        public void BeginInit() { }
        public void EndInit() => mainView?.OnDataSourceChanged();

        /// <summary>The rows of DataSource/DataMember: a DataTable as a DataView of its own, a list as it is.</summary>
        internal IList GetSourceList()
        {
            object src = dataSource;
            if (src is DataSet ds) src = dataMember != "" && ds.Tables.Contains(dataMember) ? ds.Tables[dataMember] : ds.Tables.Count > 0 ? ds.Tables[0] : null;
            if (src is DataTable t) return new DataView(t);
            if (src is DataView v) return new DataView(v.Table, v.RowFilter, v.Sort, v.RowStateFilter);
            if (src is IListSource ls) return ls.GetList();
            if (src is IList l) return l;
            if (src is IEnumerable e) return e.Cast<object>().ToList();
            return null;
        }

        internal FindControl FindPanel => Controls.OfType<FindControl>().FirstOrDefault();
    }

    /// <summary>
    /// The table that shows a grid's rows. A left click on a row, once the table has handled it, goes to the view with the
    /// ctrl and shift keys that the click's message carries; the table's own selection meanwhile is the view's to set.
    /// </summary>
    internal class GridTable : DataGridView
    {
        const int WM_LBUTTONDOWN = 0x201, MK_SHIFT = 0x4, MK_CONTROL = 0x8;
        internal bool Clicking { get; private set; }
        internal event Action<int, Keys> RowClicked;

        protected override void WndProc(ref Message m)
        {
            if (m.Msg != WM_LBUTTONDOWN) { base.WndProc(ref m); return; }
            long at = m.LParam.ToInt64(), mk = m.WParam.ToInt64();
            var hit = HitTest((short)at, (short)(at >> 16));
            Clicking = true;
            try { base.WndProc(ref m); } finally { Clicking = false; }
            if (hit.RowIndex >= 0 && (hit.Type == DataGridViewHitTestType.Cell || hit.Type == DataGridViewHitTestType.RowHeader))
                RowClicked?.Invoke(hit.RowIndex, ((mk & MK_CONTROL) != 0 ? Keys.Control : Keys.None) | ((mk & MK_SHIFT) != 0 ? Keys.Shift : Keys.None));
        }
    }

    public class ViewRepositoryCollection : Collection<BaseView>
    {
        readonly GridControl owner;
        internal ViewRepositoryCollection(GridControl owner) { this.owner = owner; }
        public void AddRange(BaseView[] views) { foreach (var v in views) if (!Contains(v)) Add(v); }
        protected override void InsertItem(int index, BaseView item) { base.InsertItem(index, item); item.GridControl = owner; }
    }

    public class GridFormatRule
    {
        public string Name { get; set; }
        public Columns.GridColumn Column { get; set; }
        public object Rule { get; set; }
    }

    public class GridFormatRuleCollection : Collection<GridFormatRule> { }

    /// <summary>What a view's layout holds when saved or restored.</summary>
    public class OptionsLayoutGrid : DevExpress.Utils.OptionsLayoutBase
    {
        public OptionsColumnLayout Columns { get; } = new OptionsColumnLayout();
        public bool StoreVisualOptions { get; set; } = true;
        public bool StoreFormatRules { get; set; }
    }

    public class OptionsColumnLayout
    {
        public bool StoreAppearance { get; set; }
        public bool StoreAllOptions { get; set; }
        /// <summary>When set, a restore drops the view's columns that the layout does not hold.</summary>
        public bool RemoveOldColumns { get; set; } = true;
    }
}

namespace DevExpress.XtraGrid.Controls
{
    /// <summary>The find panel over a grid: its editor "teFind" filters the view as the text changes; Down goes into the rows.</summary>
    public class FindControl : Panel
    {
        readonly ColumnView view;
        internal readonly TextBox Edit = new TextBox { Name = "teFind", Dock = DockStyle.Fill };

        public FindControl(ColumnView view)
        {
            this.view = view;
            Dock = DockStyle.Top;
            Height = Edit.PreferredHeight + 6;
            Padding = new Padding(3);
            Controls.Add(Edit);
            Edit.TextChanged += (s, e) => { if (view.FindFilterText != Edit.Text) view.FindFilterText = Edit.Text; };
            Edit.KeyDown += (s, e) => { if (e.KeyCode == Keys.Down) { view.GridControl?.Table.Focus(); e.Handled = true; } };
        }

        public void SetFilterText(string text) => Edit.Text = text ?? "";
    }
}

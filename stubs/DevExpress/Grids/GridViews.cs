// Stands in for the DevExpress WinForms grid views (DevExpress.XtraGrid.Views.*), not served by any registry:
// the view keeps the rows, focus, selection, filter and sort of its grid and shows them in the grid's DataGridView.
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using System.IO;
using System.Linq;
using System.Text;
using System.Windows.Forms;
using System.Xml.Linq;
using DevExpress.Data;
using DevExpress.Data.Filtering;
using DevExpress.Utils;
using DevExpress.XtraGrid.Columns;
using DevExpress.XtraGrid.Controls;

namespace DevExpress.XtraGrid.Views.Base
{
    public delegate void FocusedRowChangedEventHandler(object sender, FocusedRowChangedEventArgs e);

    public class FocusedRowChangedEventArgs : EventArgs
    {
        public FocusedRowChangedEventArgs(int prevFocusedRowHandle, int focusedRowHandle) { PrevFocusedRowHandle = prevFocusedRowHandle; FocusedRowHandle = focusedRowHandle; }
        public int PrevFocusedRowHandle { get; }
        public int FocusedRowHandle { get; }
    }

    public abstract class BaseView : Component, ISupportInitialize
    {
        GridControl grid;
        protected int UpdateLock;

        public string Name { get; set; }
        public GridControl GridControl
        {
            get => grid;
            set { if (grid == value) return; grid = value; if (value != null && value.MainView == this) OnDataSourceChanged(); }
        }

        public void BeginInit() { }
        public void EndInit() { }
        public virtual void BeginUpdate() => UpdateLock++;
        public virtual void EndUpdate() { if (UpdateLock > 0 && --UpdateLock == 0) RefreshView(); }
        internal abstract void OnDataSourceChanged();
        internal abstract void RefreshView();

        public abstract void SaveLayoutToStream(Stream stream, OptionsLayoutBase options);
        public abstract void RestoreLayoutFromStream(Stream stream, OptionsLayoutBase options);
        public void SaveLayoutToStream(Stream stream) => SaveLayoutToStream(stream, new OptionsLayoutGrid());
        public void RestoreLayoutFromStream(Stream stream) => RestoreLayoutFromStream(stream, new OptionsLayoutGrid());
        public void SaveLayoutToXml(string xmlFile, OptionsLayoutBase options = null) { using (var f = File.Create(xmlFile)) SaveLayoutToStream(f, options ?? new OptionsLayoutGrid()); }
        public void RestoreLayoutFromXml(string xmlFile, OptionsLayoutBase options = null) { using (var f = File.OpenRead(xmlFile)) RestoreLayoutFromStream(f, options ?? new OptionsLayoutGrid()); }
    }

    public class ColumnViewOptionsBehavior
    {
        public bool Editable { get; set; } = true;
        public bool ReadOnly { get; set; }
        public DefaultBoolean AllowAddRows { get; set; }
        public DefaultBoolean AllowDeleteRows { get; set; }
    }

    public class ColumnViewOptionsSelection
    {
        internal ColumnView View;
        bool multi;
        public bool MultiSelect { get => multi; set { if (multi == value) return; multi = value; View?.OnMultiSelectChanged(); } }
        /// <summary>
        /// MultiSelectMode has no effect in this stub, where rows are always selected whole; in
        /// DevExpress, CellSelect selects single cells and CheckBoxRowSelect adds a check box
        /// column for selecting rows.
        /// </summary>
        public Grid.GridMultiSelectMode MultiSelectMode { get; set; }
        public bool EnableAppearanceFocusedCell { get; set; } = true;
    }

    public class ColumnViewOptionsFind
    {
        internal ColumnView View;
        bool always;
        public bool AlwaysVisible { get => always; set { always = value; if (value) View?.ShowFindPanel(); } }
        /// <summary>
        /// ShowFindButton and FindNullPrompt do nothing here; in DevExpress they show a Find button
        /// in the panel and a prompt text in its editor while it is empty.
        /// </summary>
        public bool ShowFindButton { get; set; } = true;
        public string FindNullPrompt { get; set; }
    }

    public class ColumnViewOptionsView
    {
        public bool ColumnAutoWidth { get; set; } = true;
        /// <summary>
        /// None of these three options changes what is shown in this stub; DevExpress shows a group
        /// panel above the column headers, a footer and an auto filter row when they are on.
        /// </summary>
        public bool ShowGroupPanel { get; set; } = true;
        public bool ShowFooter { get; set; }
        public bool ShowAutoFilterRow { get; set; }
    }

    public class ColumnViewOptionsCustomization
    {
        public bool AllowSort { get; set; } = true;
        public bool AllowGroup { get; set; } = true;
    }

    public class ColumnViewOptionsClipboard
    {
        public DefaultBoolean CopyColumnHeaders { get; set; }
    }

    public class ColumnViewAppearances
    {
        public AppearanceObject Row { get; } = new AppearanceObject();
        public AppearanceObject HeaderPanel { get; } = new AppearanceObject();
        public AppearanceObject ColumnFilterButton { get; } = new AppearanceObject();
    }

    /// <summary>A view with columns over the rows of its grid's data source; a row handle is a row's place after filter and sort.</summary>
    public abstract class ColumnView : BaseView
    {
        IList rows;
        PropertyDescriptorCollection props;
        int focused = GridControl.InvalidRowHandle;
        readonly SortedSet<int> selected = new SortedSet<int>();
        string filter = "", find = "";
        bool syncing;

        protected ColumnView()
        {
            Columns = new GridColumnCollection(this);
            OptionsSelection.View = this;
            OptionsFind.View = this;
        }

        public GridColumnCollection Columns { get; }
        /// <summary>
        /// Rules added here are kept but never drawn; DevExpress applies a view's format rules to
        /// the look of the cells they match.
        /// </summary>
        public GridFormatRuleCollection FormatRules { get; } = new GridFormatRuleCollection();
        public ColumnViewOptionsBehavior OptionsBehavior { get; } = new ColumnViewOptionsBehavior();
        public ColumnViewOptionsSelection OptionsSelection { get; } = new ColumnViewOptionsSelection();
        public ColumnViewOptionsFind OptionsFind { get; } = new ColumnViewOptionsFind();
        public ColumnViewOptionsView OptionsView { get; } = new ColumnViewOptionsView();
        public ColumnViewOptionsCustomization OptionsCustomization { get; } = new ColumnViewOptionsCustomization();
        public ColumnViewAppearances Appearance { get; } = new ColumnViewAppearances();
        public string VertScrollTipFieldName { get; set; }

        public event FocusedRowChangedEventHandler FocusedRowChanged;
        public event SelectionChangedEventHandler SelectionChanged;

        protected virtual GridColumn CreateColumn() => new GridColumn();
        /// <summary>The rows the view shows: a DataView of its own over a table source, else the list itself.</summary>
        public object DataSource => rows;
        public int RowCount => rows?.Count ?? 0;
        public bool IsValidRowHandle(int rowHandle) => rowHandle >= 0 && rowHandle < RowCount;
        public object GetRow(int rowHandle) => IsValidRowHandle(rowHandle) ? rows[rowHandle] : null;
        public DataRow GetDataRow(int rowHandle) => (GetRow(rowHandle) as DataRowView)?.Row;
        public object GetFocusedRow() => GetRow(focused);
        public DataRow GetFocusedDataRow() => GetDataRow(focused);

        public object GetRowCellValue(int rowHandle, string fieldName)
        {
            var row = GetRow(rowHandle);
            var p = row == null || string.IsNullOrEmpty(fieldName) ? null : props?.Find(fieldName, true);
            return p?.GetValue(row);
        }
        public object GetRowCellValue(int rowHandle, GridColumn column) => GetRowCellValue(rowHandle, column?.FieldName);

        public int FocusedRowHandle
        {
            get => focused;
            set
            {
                if (value == focused || !IsValidRowHandle(value) && value != GridControl.InvalidRowHandle) return;
                SetFocused(value, true);
            }
        }

        void SetFocused(int value, bool push)
        {
            var prev = focused;
            focused = value;
            if (push) PushState();
            FocusMoved(prev);
        }

        void FocusMoved(int prev)
        {
            FocusedRowChanged?.Invoke(this, new FocusedRowChangedEventArgs(prev, focused));
            // In single selection the selected row is the focused row, so a focus change is a selection change.
            if (!OptionsSelection.MultiSelect && prev != focused) SelectionChanged?.Invoke(this, new SelectionChangedEventArgs(CollectionChangeAction.Refresh, GridControl.InvalidRowHandle));
        }

        /// <summary>
        /// Read-only in this stub; in DevExpress, setting FocusedColumn moves the focus to that
        /// column's cell.
        /// </summary>
        public GridColumn FocusedColumn
        {
            get { var c = GridControl?.Table.CurrentCell; return c == null ? null : Columns.ColumnByFieldName(GridControl.Table.Columns[c.ColumnIndex].DataPropertyName); }
        }

        #region selection
        public int SelectedRowsCount => GetSelectedRows().Length;
        public int[] GetSelectedRows() => OptionsSelection.MultiSelect ? selected.ToArray() : IsValidRowHandle(focused) ? new[] { focused } : new int[0];
        public void SelectRow(int rowHandle) { if (OptionsSelection.MultiSelect && IsValidRowHandle(rowHandle) && selected.Add(rowHandle)) SelectionDone(CollectionChangeAction.Add, rowHandle); }
        public void UnselectRow(int rowHandle) { if (OptionsSelection.MultiSelect && selected.Remove(rowHandle)) SelectionDone(CollectionChangeAction.Remove, rowHandle); }
        public void SelectAll()
        {
            if (!OptionsSelection.MultiSelect) return;
            for (int i = 0; i < RowCount; i++) selected.Add(i);
            SelectionDone(CollectionChangeAction.Refresh, GridControl.InvalidRowHandle);
        }
        public void ClearSelection()
        {
            if (!OptionsSelection.MultiSelect) return;
            selected.Clear();
            SelectionDone(CollectionChangeAction.Refresh, GridControl.InvalidRowHandle);
        }
        public void CancelSelection() => ClearSelection();

        void SelectionDone(CollectionChangeAction action, int row)
        {
            PushState();
            SelectionChanged?.Invoke(this, new SelectionChangedEventArgs(action, row));
        }

        internal void OnMultiSelectChanged()
        {
            selected.Clear();
            if (OptionsSelection.MultiSelect && IsValidRowHandle(focused)) selected.Add(focused);
            if (GridControl != null) GridControl.Table.MultiSelect = OptionsSelection.MultiSelect;
            PushState();
        }
        #endregion

        #region filter, find and sort
        public string ActiveFilterString
        {
            get => filter;
            set { filter = value ?? ""; ApplyFilter(); }
        }
        public void ClearColumnsFilter() => ActiveFilterString = "";

        public string FindFilterText
        {
            get => find;
            set
            {
                find = value ?? "";
                var fc = GridControl?.FindPanel;
                if (fc != null && fc.Edit.Text != find) fc.SetFilterText(find);
                ApplyFilter();
            }
        }

        public void ShowFindPanel()
        {
            if (GridControl == null || GridControl.FindPanel != null) return;
            var fc = new FindControl(this);
            GridControl.Controls.Add(fc);
            fc.BringToFront();
            GridControl.Table.BringToFront();
            fc.SetFilterText(find);
        }

        public GridColumn[] SortedColumns => Columns.Where(c => c.SortOrder != ColumnSortOrder.None).OrderBy(c => c.SortIndex).ToArray();

        /// <summary>The filter string, the find text and the sorted columns go into the DataView of the rows.</summary>
        internal void ApplyFilter()
        {
            // Filter, find text and sort reach only DataView rows here, so a plain list keeps its
            // own order and shows every row, whereas DevExpress filters and sorts list sources
            // too.
            if (!(rows is DataView dv)) return;
            var parts = new List<string>();
            if (baseFilter != "") parts.Add(baseFilter);
            var c = CriteriaOperator.Parse(filter);
            if (c != null) parts.Add(c.ToRowFilter());
            var cols = Columns.Where(x => x.Visible && dv.Table.Columns.Contains(x.FieldName)).ToList();
            foreach (var word in find.Split(new[] { ' ' }, StringSplitOptions.RemoveEmptyEntries))
            {
                var w = word.Replace("'", "''").Replace("[", "[[]").Replace("*", "[*]").Replace("%", "[%]");
                parts.Add("(" + string.Join(" OR ", cols.Select(x => $"Convert([{x.FieldName}], 'System.String') LIKE '%{w}%'").DefaultIfEmpty("false")) + ")");
            }
            syncing = true;
            dv.RowFilter = string.Join(" AND ", parts.Select(p => "(" + p + ")"));
            dv.Sort = string.Join(", ", SortedColumns.Where(x => dv.Table.Columns.Contains(x.FieldName))
                .Select(x => $"[{x.FieldName}]" + (x.SortOrder == ColumnSortOrder.Descending ? " DESC" : "")));
            syncing = false;
            ResetFocus();
        }
        string baseFilter = "";
        #endregion

        public virtual void PopulateColumns()
        {
            Columns.Clear();
            if (props == null) return;
            int i = 0;
            foreach (PropertyDescriptor p in props)
            {
                if (typeof(IList).IsAssignableFrom(p.PropertyType) && p.PropertyType != typeof(byte[])) continue;
                var col = CreateColumn();
                col.FieldName = p.Name;
                col.Caption = p.DisplayName;
                col.Name = "col" + p.Name;
                col.VisibleIndex = i++;
                Columns.Add(col);
            }
        }

        internal override void OnDataSourceChanged()
        {
            if (rows is IBindingList old) old.ListChanged -= Rows_ListChanged;
            rows = GridControl?.GetSourceList();
            if (rows is IBindingList list) list.ListChanged += Rows_ListChanged;
            baseFilter = (rows as DataView)?.RowFilter ?? "";
            props = rows == null ? null : ListBindingHelper.GetListItemProperties(rows);
            if (Columns.Count == 0) { UpdateLock++; PopulateColumns(); UpdateLock--; }
            if (rows is DataView) ApplyFilter(); else ResetFocus();
            RefreshView();
        }

        /// <summary>
        /// Rows added to or taken from the list: once the grid's table has them, the focus stays on a row that is
        /// there (the first when there was none) and the rows are drawn anew.
        /// </summary>
        void Rows_ListChanged(object sender, ListChangedEventArgs e)
        {
            if (syncing || GridControl == null) return;
            if (GridControl.IsHandleCreated) GridControl.BeginInvoke(new Action(KeepFocus)); else KeepFocus();
        }

        void KeepFocus()
        {
            int row = RowCount == 0 ? GridControl.InvalidRowHandle : Math.Min(Math.Max(focused, 0), RowCount - 1);
            if (row != focused) SetFocused(row, true); else PushState();
            GridControl.Table.Invalidate();
        }

        void ResetFocus()
        {
            var prev = focused;
            focused = RowCount > 0 ? 0 : GridControl.InvalidRowHandle;
            selected.Clear();
            if (focused >= 0) selected.Add(focused);
            PushState();
            if (prev != focused) FocusMoved(prev);
        }

        /// <summary>The visible columns in the order they are shown, with their header text.</summary>
        internal virtual IEnumerable<(GridColumn col, string header)> ShownColumns() =>
            Columns.Where(c => c.Visible).OrderBy(c => c.VisibleIndex).Select(c => (c, c.GetCaption()));

        internal override void RefreshView()
        {
            var g = GridControl;
            if (g == null || g.MainView != this || UpdateLock > 0) return;
            var t = g.Table;
            syncing = true;
            t.DataSource = null;
            t.Columns.Clear();
            foreach (var (col, header) in ShownColumns())
            {
                var c = new DataGridViewTextBoxColumn
                {
                    DataPropertyName = col.FieldName, HeaderText = header, Width = col.Width > 0 ? col.Width : 100,
                    SortMode = DataGridViewColumnSortMode.Programmatic, ReadOnly = !col.OptionsColumn.AllowEdit,
                };
                Style(c.DefaultCellStyle, col.AppearanceCell);
                Style(c.HeaderCell.Style, col.AppearanceHeader);
                t.Columns.Add(c);
            }
            t.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            t.ReadOnly = !OptionsBehavior.Editable || OptionsBehavior.ReadOnly;
            t.MultiSelect = OptionsSelection.MultiSelect;
            t.ColumnHeadersDefaultCellStyle.WrapMode = DataGridViewTriState.True;
            t.AutoSizeColumnsMode = OptionsView.ColumnAutoWidth ? DataGridViewAutoSizeColumnsMode.Fill : DataGridViewAutoSizeColumnsMode.None;
            Style(t.DefaultCellStyle, Appearance.Row);
            Style(t.ColumnHeadersDefaultCellStyle, Appearance.HeaderPanel);
            if (!hooked) Hook(t);
            t.DataSource = rows;
            if (OptionsFind.AlwaysVisible) ShowFindPanel();
            syncing = false;
            PushState();
        }

        static void Style(DataGridViewCellStyle s, AppearanceObject a)
        {
            if (a.Options.UseFont && a.Font != null) s.Font = a.Font;
            if (a.Options.UseBackColor) s.BackColor = a.BackColor;
            if (a.Options.UseForeColor) s.ForeColor = a.ForeColor;
        }

        bool hooked;
        void Hook(GridTable t)
        {
            hooked = true;
            t.CurrentCellChanged += (s, e) => { if (!syncing && !t.Clicking && Shown && t.CurrentCell != null && t.CurrentCell.RowIndex != focused) SetFocused(t.CurrentCell.RowIndex, false); };
            t.RowClicked += RowClicked;
            t.SelectionChanged += (s, e) =>
            {
                if (syncing || t.Clicking || !Shown || !OptionsSelection.MultiSelect) return;
                selected.Clear();
                foreach (DataGridViewRow r in t.SelectedRows) selected.Add(r.Index);
                SelectionChanged?.Invoke(this, new SelectionChangedEventArgs(CollectionChangeAction.Refresh, GridControl.InvalidRowHandle));
            };
            t.ColumnHeaderMouseClick += (s, e) =>
            {
                if (!Shown || !OptionsCustomization.AllowSort) return;
                var col = Columns.ColumnByFieldName(t.Columns[e.ColumnIndex].DataPropertyName);
                if (col == null) return;
                var order = col.SortOrder == ColumnSortOrder.Ascending ? ColumnSortOrder.Descending : ColumnSortOrder.Ascending;
                // Ctrl keeps the other sorted columns here and adds this one; in DevExpress,
                // Shift+click adds a column to the sort and Ctrl+click clears the sort of the
                // clicked column.
                if ((Control.ModifierKeys & Keys.Control) == 0) foreach (var c in Columns) { c.SortOrder = ColumnSortOrder.None; c.SortIndex = -1; }
                col.SortOrder = order;
            };
        }
        bool Shown => GridControl != null && GridControl.MainView == this;

        /// <summary>
        /// A click on a row focuses it; with MultiSelect it selects the row alone, ctrl adds or takes away the row, shift
        /// selects the rows from the focused one to it; each click is a selection change.
        /// </summary>
        void RowClicked(int row, Keys keys)
        {
            if (!Shown || !IsValidRowHandle(row)) return;
            bool multi = OptionsSelection.MultiSelect;
            if (multi && (keys & Keys.Shift) != 0 && IsValidRowHandle(focused))
            {
                selected.Clear();
                for (int i = Math.Min(focused, row); i <= Math.Max(focused, row); i++) selected.Add(i);
            }
            else if (multi && (keys & Keys.Control) != 0) { if (!selected.Remove(row)) selected.Add(row); }
            else if (multi) { selected.Clear(); selected.Add(row); }
            if (row != focused) SetFocused(row, true); else PushState();
            if (multi) SelectionChanged?.Invoke(this, new SelectionChangedEventArgs(CollectionChangeAction.Refresh, GridControl.InvalidRowHandle));
        }

        /// <summary>Shows the focused row and the selection in the grid's table.</summary>
        void PushState()
        {
            if (!Shown || UpdateLock > 0) return;
            var t = GridControl.Table;
            syncing = true;
            if (IsValidRowHandle(focused) && focused < t.Rows.Count && t.Columns.Count > 0 && t.CurrentCell?.RowIndex != focused)
                t.CurrentCell = t.Rows[focused].Cells[t.CurrentCell?.ColumnIndex ?? 0];
            if (t.Rows.Count == RowCount)
            {
                var sel = new HashSet<int>(GetSelectedRows());
                foreach (DataGridViewRow r in t.Rows) if (r.Selected != sel.Contains(r.Index)) r.Selected = sel.Contains(r.Index);
            }
            var d = t.Columns.Cast<DataGridViewColumn>().ToList();
            foreach (var c in d)
            {
                var col = Columns.ColumnByFieldName(c.DataPropertyName);
                c.HeaderCell.SortGlyphDirection = col == null || col.SortOrder == ColumnSortOrder.None ? SortOrder.None
                    : col.SortOrder == ColumnSortOrder.Ascending ? SortOrder.Ascending : SortOrder.Descending;
            }
            syncing = false;
        }

        #region layout
        /// <summary>
        /// The options are ignored, and the XML is a format of this stub alone, holding the filter
        /// and each column's name, place, width and sort; DevExpress writes its own layout format,
        /// whose content the options decide.
        /// </summary>
        public override void SaveLayoutToStream(Stream stream, OptionsLayoutBase options)
        {
            var x = new XElement("View", new XAttribute("Type", GetType().Name), new XAttribute("ActiveFilterString", filter),
                Columns.Select(c => new XElement("Column",
                    new XAttribute("Name", c.Name ?? ""), new XAttribute("FieldName", c.FieldName ?? ""), new XAttribute("Caption", c.Caption ?? ""),
                    new XAttribute("VisibleIndex", c.VisibleIndex), new XAttribute("Width", c.Width),
                    new XAttribute("SortOrder", c.SortOrder), new XAttribute("SortIndex", c.SortIndex),
                    (c as BandedGrid.BandedGridColumn)?.OwnerBand == null ? null : new XAttribute("Band", ((BandedGrid.BandedGridColumn)c).OwnerBand.Name ?? ""))));
            SaveExtra(x);
            using (var w = System.Xml.XmlWriter.Create(stream, new System.Xml.XmlWriterSettings { CloseOutput = false, Indent = true }))
                x.Save(w);
        }

        internal virtual void SaveExtra(XElement x) { }
        internal virtual void RestoreExtra(XElement x) { }

        public override void RestoreLayoutFromStream(Stream stream, OptionsLayoutBase options)
        {
            XElement x;
            using (var r = System.Xml.XmlReader.Create(stream, new System.Xml.XmlReaderSettings { CloseInput = false })) x = XElement.Load(r);
            // Of the options only RemoveOldColumns is read; StoreAppearance, StoreAllOptions,
            // StoreVisualOptions and StoreFormatRules change nothing here, whereas DevExpress uses
            // them to choose what is restored.
            var removeOld = (options as OptionsLayoutGrid)?.Columns.RemoveOldColumns ?? true;
            BeginUpdate();
            RestoreExtra(x);
            var kept = new HashSet<GridColumn>();
            foreach (var e in x.Elements("Column"))
            {
                string name = (string)e.Attribute("Name"), field = (string)e.Attribute("FieldName");
                var col = Columns.FirstOrDefault(c => name != "" && c.Name == name) ?? Columns.ColumnByFieldName(field);
                if (col == null) Columns.Add(col = CreateColumn());
                col.Name = name; col.FieldName = field; col.Caption = (string)e.Attribute("Caption");
                col.VisibleIndex = (int)e.Attribute("VisibleIndex"); col.Width = (int)e.Attribute("Width");
                col.SortOrder = (ColumnSortOrder)Enum.Parse(typeof(ColumnSortOrder), (string)e.Attribute("SortOrder"));
                col.SortIndex = (int)e.Attribute("SortIndex");
                if (col is BandedGrid.BandedGridColumn bc && e.Attribute("Band") != null)
                    ((BandedGrid.BandedGridView)this).Bands.FindBand((string)e.Attribute("Band"))?.Columns.Add(bc);
                kept.Add(col);
            }
            if (removeOld) foreach (var c in Columns.Where(c => !kept.Contains(c)).ToList()) Columns.Remove(c);
            filter = (string)x.Attribute("ActiveFilterString") ?? "";
            ApplyFilter();
            EndUpdate();
        }
        #endregion

        internal void OnColumnsChanged() => RefreshView();
        internal void OnSortChanged() { if (rows is DataView) ApplyFilter(); }
    }
}

namespace DevExpress.XtraGrid.Views.Grid
{
    using DevExpress.XtraGrid.Views.Base;

    public enum GridMultiSelectMode { RowSelect, CellSelect, CheckBoxRowSelect }
    public enum DrawFocusRectStyle { None, CellFocus, RowFocus, RowFullFocus }
    public enum GridState { Normal, Editing, Selection, Sizing, ColumnDragging, Scrolling }

    public class GridView : ColumnView
    {
        public ColumnViewOptionsClipboard OptionsClipboard { get; } = new ColumnViewOptionsClipboard();
        public DrawFocusRectStyle FocusRectStyle { get; set; } = DrawFocusRectStyle.CellFocus;
        public int PreviewIndent { get; set; }
        public int LevelIndent { get; set; }
        /// <summary>
        /// Only Editing and Normal are reported here; DevExpress also reports states such as
        /// Sizing, ColumnDragging and Selection while the user is doing them.
        /// </summary>
        public GridState State => GridControl?.Table.IsCurrentCellInEditMode == true ? GridState.Editing : GridState.Normal;

        /// <summary>Puts the selected rows on the clipboard as tab-separated text, with the column captions first unless told not to.</summary>
        public void CopyToClipboard()
        {
            var handles = GetSelectedRows();
            if (handles.Length == 0) return;
            var cols = ShownColumns().ToList();
            var sb = new StringBuilder();
            if (OptionsClipboard.CopyColumnHeaders != DefaultBoolean.False) sb.AppendLine(string.Join("\t", cols.Select(c => c.header)));
            foreach (var h in handles) sb.AppendLine(string.Join("\t", cols.Select(c => Convert.ToString(GetRowCellValue(h, c.col)))));
            Clipboard.SetText(sb.ToString());
        }
    }
}

namespace DevExpress.XtraGrid.Views.BandedGrid
{
    using System.Collections.ObjectModel;
    using DevExpress.XtraGrid.Views.Grid;

    public class BandedGridColumn : GridColumn
    {
        public GridBand OwnerBand { get; internal set; }
    }

    public class GridBand
    {
        public GridBand() { Columns = new BandedGridColumnCollection(this); Children = new GridBandCollection(null); }
        public string Name { get; set; }
        public string Caption { get; set; }
        public bool Visible { get; set; } = true;
        public int VisibleIndex { get; set; }
        public int Width { get; set; }
        public BandedGridColumnCollection Columns { get; }
        public GridBandCollection Children { get; }
        internal BandedGridView View;
    }

    public class BandedGridColumnCollection : Collection<BandedGridColumn>
    {
        readonly GridBand band;
        internal BandedGridColumnCollection(GridBand band) { this.band = band; }
        protected override void InsertItem(int index, BandedGridColumn item)
        {
            item.OwnerBand?.Columns.Remove(item);
            item.OwnerBand = band;
            base.InsertItem(index, item);
            band.View?.OnColumnsChanged();
        }
        protected override void RemoveItem(int index) { this[index].OwnerBand = null; base.RemoveItem(index); }
    }

    public class GridBandCollection : Collection<GridBand>
    {
        readonly BandedGridView view;
        internal GridBandCollection(BandedGridView view) { this.view = view; }
        public GridBand AddBand(string caption) { var b = new GridBand { Caption = caption, Name = caption }; Add(b); return b; }
        public void AddRange(GridBand[] bands) { foreach (var b in bands) Add(b); }
        protected override void InsertItem(int index, GridBand item) { item.View = view; base.InsertItem(index, item); view?.OnColumnsChanged(); }
        public GridBand FindBand(string name)
        {
            foreach (var b in this) { if (b.Name == name) return b; var c = b.Children.FindBand(name); if (c != null) return c; }
            return null;
        }
    }

    /// <summary>A grid view whose columns stand under bands: each header reads "band / column".</summary>
    public class BandedGridView : GridView
    {
        public BandedGridView() { Bands = new GridBandCollection(this); }
        public GridBandCollection Bands { get; }
        protected override GridColumn CreateColumn() => new BandedGridColumn();

        /// <summary>
        /// DevExpress draws each band as a header spanning its columns above their headers; this
        /// stub instead puts the band captions into each column's own header text.
        /// </summary>
        internal override IEnumerable<(GridColumn col, string header)> ShownColumns()
        {
            if (Bands.Count == 0) return base.ShownColumns();
            return Flatten(Bands, "").ToList();
        }

        IEnumerable<(GridColumn, string)> Flatten(GridBandCollection bands, string prefix)
        {
            foreach (var b in bands.Where(b => b.Visible).OrderBy(b => b.VisibleIndex))
            {
                var p = prefix + b.Caption;
                foreach (var c in b.Columns.Where(c => c.Visible && Columns.Contains(c)).OrderBy(c => c.VisibleIndex)) yield return (c, p + "\n" + c.GetCaption());
                foreach (var x in Flatten(b.Children, p + " / ")) yield return x;
            }
        }

        public override void PopulateColumns()
        {
            base.PopulateColumns();
            if (Bands.Count > 0) foreach (var c in Columns) Bands[0].Columns.Add((BandedGridColumn)c);
        }
    }

    /// <summary>
    /// Behaves exactly as a BandedGridView in this stub; DevExpress's AdvBandedGridView can lay out
    /// a band's columns in several rows.
    /// </summary>
    public class AdvBandedGridView : BandedGridView { }
}

namespace DevExpress.XtraGrid.Views.Card
{
    /// <summary>
    /// Shown as a plain table in this stub; DevExpress's CardView shows each row as a card.
    /// </summary>
    public class CardView : Base.ColumnView { }
}

namespace DevExpress.XtraGrid.Views.Tile
{
    /// <summary>
    /// Shown as a plain table in this stub; DevExpress's TileView shows each row as a tile.
    /// </summary>
    public class TileView : Base.ColumnView { }
}

namespace DevExpress.XtraGrid.Views.WinExplorer
{
    /// <summary>
    /// Shown as a plain table in this stub; DevExpress's WinExplorerView shows rows as items in the
    /// manner of Windows Explorer.
    /// </summary>
    public class WinExplorerView : Base.ColumnView { }
}

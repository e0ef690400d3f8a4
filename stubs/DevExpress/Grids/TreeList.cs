// Stands in for the DevExpress WinForms tree list (DevExpress.XtraTreeList), not served by any registry:
// a UserControl that shows a parent/child DataTable in a TreeView by its key and parent fields.
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.Data;
using System.Linq;
using System.Windows.Forms;
using DevExpress.XtraTreeList.Columns;
using DevExpress.XtraTreeList.Nodes;

namespace DevExpress.XtraTreeList
{
    public delegate void FocusedNodeChangedEventHandler(object sender, FocusedNodeChangedEventArgs e);

    public class FocusedNodeChangedEventArgs : EventArgs
    {
        public FocusedNodeChangedEventArgs(TreeListNode oldNode, TreeListNode node) { OldNode = oldNode; Node = node; }
        public TreeListNode OldNode { get; }
        public TreeListNode Node { get; }
    }

    /// <summary>
    /// Editable and ReadOnly are only stored here, because the TreeView shows read-only text,
    /// whereas the DevExpress tree list edits cells in place when Editable is set.
    /// </summary>
    public class TreeListOptionsBehavior { public bool Editable { get; set; } = true; public bool ReadOnly { get; set; } }

    public class TreeListOptionsFind
    {
        internal TreeList Owner;
        bool always;
        public bool AlwaysVisible { get => always; set { always = value; Owner.FindBox.Visible = value; } }
        /// <summary>
        /// ShowFindButton and FindNullPrompt are only stored, so the find box here shows no Find
        /// button and no grey prompt text, unlike the DevExpress find panel.
        /// </summary>
        public bool ShowFindButton { get; set; } = true;
        public string FindNullPrompt { get; set; }
    }

    public class TreeList : UserControl, ISupportInitialize
    {
        readonly TreeView tree = new TreeView { Dock = DockStyle.Fill, HideSelection = false };
        internal readonly TextBox FindBox = new TextBox { Name = "teFind", Dock = DockStyle.Top, Visible = false };
        object dataSource;
        /// <summary>
        /// Both fields start empty, so no nodes are built until KeyFieldName is set, whereas
        /// DevExpress starts them as "ID" and "ParentID".
        /// </summary>
        string keyField = "", parentField = "";
        TreeListNode focused;
        bool building;

        public TreeList()
        {
            OptionsFind.Owner = this;
            Controls.Add(tree);
            Controls.Add(FindBox);
            tree.AfterSelect += (s, e) => { if (!building) FocusedNode = (TreeListNode)e.Node?.Tag; };
            FindBox.TextChanged += (s, e) => FindFilterText = FindBox.Text;
        }

        public TreeListOptionsBehavior OptionsBehavior { get; } = new TreeListOptionsBehavior();
        public TreeListOptionsFind OptionsFind { get; } = new TreeListOptionsFind();
        public TreeListColumnCollection Columns { get; } = new TreeListColumnCollection();
        public TreeListNodes Nodes { get; } = new TreeListNodes();
        public object RootValue { get; set; } = 0;
        public event FocusedNodeChangedEventHandler FocusedNodeChanged;

        public object DataSource { get => dataSource; set { dataSource = value; RefreshDataSource(); } }
        public string KeyFieldName { get => keyField; set { keyField = value ?? ""; RefreshDataSource(); } }
        public string ParentFieldName { get => parentField; set { parentField = value ?? ""; RefreshDataSource(); } }

        string find = "";
        public string FindFilterText { get => find; set { find = value ?? ""; if (FindBox.Text != find) FindBox.Text = find; ShowNodes(); } }

        public TreeListNode FocusedNode
        {
            get => focused;
            set
            {
                if (value == focused) return;
                var old = focused;
                focused = value;
                if (value?.View != null && tree.SelectedNode != value.View) { building = true; tree.SelectedNode = value.View; building = false; }
                FocusedNodeChanged?.Invoke(this, new FocusedNodeChangedEventArgs(old, value));
            }
        }

        public object GetDataRecordByNode(TreeListNode node) => node?.Record;
        public void BeginInit() { }
        public void EndInit() { }

        DataView View => dataSource is DataTable t ? t.DefaultView : dataSource as DataView;

        /// <summary>Builds the nodes: a row is a child of the row whose key is its parent value; the others are roots.</summary>
        public void RefreshDataSource()
        {
            Nodes.Clear();
            var dv = View;
            if (dv == null || keyField == "" || !dv.Table.Columns.Contains(keyField)) { ShowNodes(); FocusedNode = null; return; }
            if (Columns.Count == 0)
                foreach (DataColumn c in dv.Table.Columns)
                    if (c.ColumnName != keyField && c.ColumnName != parentField) Columns.Add(new TreeListColumn { FieldName = c.ColumnName, Caption = c.Caption, VisibleIndex = Columns.Count });
            var byKey = new Dictionary<object, TreeListNode>();
            var nodes = new List<TreeListNode>();
            int id = 0;
            foreach (DataRowView r in dv)
            {
                var n = new TreeListNode(this, r, id++);
                nodes.Add(n);
                if (!(r[keyField] is DBNull)) byKey[r[keyField]] = n;
            }
            bool hasParent = parentField != "" && dv.Table.Columns.Contains(parentField);
            foreach (var n in nodes)
            {
                var p = hasParent ? n.Record[parentField] : null;
                if (p != null && !(p is DBNull) && !Equals(p, RootValue) && byKey.TryGetValue(p, out var parent) && parent != n) { n.ParentNode = parent; parent.Nodes.Add(n); }
                else Nodes.Add(n);
            }
            ShowNodes();
            FocusedNode = Nodes.FirstOrDefault();
        }

        /// <summary>
        /// Each node here is one TreeView line made of its visible columns' values joined by " - ",
        /// in place of the DevExpress grid of cells under column headers.
        /// </summary>
        internal string TextOf(TreeListNode n) =>
            string.Join(" - ", Columns.Where(c => c.Visible && c.FieldName != keyField && c.FieldName != parentField).OrderBy(c => c.VisibleIndex).Select(c => Convert.ToString(n.GetValue(c.FieldName))));

        void ShowNodes()
        {
            building = true;
            tree.BeginUpdate();
            tree.Nodes.Clear();
            foreach (var n in Nodes) Add(tree.Nodes, n);
            tree.ExpandAll();
            if (focused?.View?.TreeView != null) tree.SelectedNode = focused.View;
            tree.EndUpdate();
            building = false;
        }

        bool Add(TreeNodeCollection to, TreeListNode n)
        {
            var v = new TreeNode(TextOf(n)) { Tag = n };
            bool childMatch = false;
            foreach (var c in n.Nodes) childMatch |= Add(v.Nodes, c);
            bool match = childMatch || find == "" || v.Text.IndexOf(find, StringComparison.CurrentCultureIgnoreCase) >= 0;
            n.View = match ? v : null;
            if (match) to.Add(v);
            return match;
        }
    }
}

namespace DevExpress.XtraTreeList.Nodes
{
    public class TreeListNodes : Collection<TreeListNode> { }

    public class TreeListNode
    {
        internal TreeListNode(TreeList treeList, DataRowView record, int id) { TreeList = treeList; Record = record; Id = id; }
        internal readonly DataRowView Record;
        internal TreeNode View;
        public TreeList TreeList { get; }
        public int Id { get; }
        public TreeListNode ParentNode { get; internal set; }
        public TreeListNodes Nodes { get; } = new TreeListNodes();
        public object GetValue(string fieldName) => Record.Row.Table.Columns.Contains(fieldName) ? Record[fieldName] : null;
    }
}

namespace DevExpress.XtraTreeList.Columns
{
    public class TreeListColumn
    {
        public string FieldName { get; set; } = "";
        public string Caption { get; set; } = "";
        public int VisibleIndex { get; set; } = -1;
        public bool Visible { get => VisibleIndex >= 0; set => VisibleIndex = value ? Math.Max(VisibleIndex, 0) : -1; }
    }

    public class TreeListColumnCollection : Collection<TreeListColumn>
    {
        public TreeListColumn this[string fieldName] => this.FirstOrDefault(c => c.FieldName == fieldName);
    }
}

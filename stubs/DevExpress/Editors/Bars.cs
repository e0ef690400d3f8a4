// Stands in for the DevExpress WinForms controls (not served by any registry): DevExpress.XtraBars (bar
// manager, bars and items), .Ribbon, .Alerter and .Docking2010, shown through WinForms tool strips.
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Linq;
using System.Reflection;
using System.Windows.Forms;
using DevExpress.Utils;
using DevExpress.Utils.Menu;
using DevExpress.Utils.Svg;
using DevExpress.XtraEditors.Repository;

namespace DevExpress.XtraBars
{
    /// <summary>
    /// Maps the DevExpress bar and ribbon object model onto WinForms tool strips. A bar item keeps
    /// a list of the tool strip items that show it, and a change of caption, state, image or value
    /// refreshes all of them. A change to a link collection clears and rebuilds the strip,
    /// drop-down or ribbon tab that lists it. A BarManager turns its bars into strips only outside
    /// BeginInit/EndInit, and hands each strip to the dock control on the same side, or else to the
    /// form. A RibbonForm merges the ribbon of its active MDI child, and DocumentManager keeps one
    /// button per open MDI child.
    /// </summary>
    public enum BarItemVisibility { Always, Never, OnlyInCustomizing, OnlyInRuntime }
    public enum BarItemPaintStyle { Standard, Caption, CaptionInMenu, CaptionGlyph }
    public enum BarDockStyle { None, Left, Top, Right, Bottom, Standalone }
    [Flags] public enum BarCanDockStyle { None = 0, Floating = 1, Left = 2, Top = 4, Right = 8, Bottom = 16, Standalone = 32, All = 63 }
    [Flags] public enum BarLinkUserDefines { None = 0, Caption = 1, PaintStyle = 2, Width = 4, KeyTip = 8, Glyph = 16 }
    public enum BarMenuMerge { Add, MergeItems, Replace, Remove }

    public class ItemClickEventArgs : EventArgs
    {
        public ItemClickEventArgs(BarItem item, BarItemLink link) { Item = item; Link = link; }
        public BarItem Item { get; }
        public BarItemLink Link { get; }
    }
    public delegate void ItemClickEventHandler(object sender, ItemClickEventArgs e);

    public class BarItemAppearance
    {
        public AppearanceObject Normal { get; } = new AppearanceObject();
        /// <summary>
        /// Only Normal is ever applied to the tool strip items, so Hovered, Pressed and Disabled
        /// settings have no effect here, whereas DevExpress paints items with them in those states.
        /// </summary>
        public AppearanceObject Hovered { get; } = new AppearanceObject();
        public AppearanceObject Pressed { get; } = new AppearanceObject();
        public AppearanceObject Disabled { get; } = new AppearanceObject();
    }

    public class BarItemImageOptions
    {
        internal Action Changed = () => { };
        Image image, large;
        public Image Image { get => image; set { image = value; Changed(); } }
        public Image LargeImage { get => large; set { large = value; Changed(); } }
        /// <summary>
        /// SvgImage is stored but never drawn, so an item given only an SVG image shows no picture
        /// in this stub, unlike DevExpress, which renders the vector image.
        /// </summary>
        public SvgImage SvgImage { get; set; }
    }

    /// <summary>A command of a bar, menu or ribbon; each place that shows it gets its own tool strip item.</summary>
    public class BarItem : Component
    {
        readonly List<ToolStripItem> views = new List<ToolStripItem>();
        string caption = "";
        bool enabled = true;
        BarItemVisibility visibility;
        public BarItem()
        {
            ImageOptions.Changed = Refresh;
            ItemAppearance.Normal.Changed += (s, e) => Refresh();
        }
        public event ItemClickEventHandler ItemClick;
        public string Caption { get => caption; set { caption = value; Refresh(); } }
        public bool Enabled { get => enabled; set { enabled = value; Refresh(); } }
        public BarItemVisibility Visibility { get => visibility; set { visibility = value; Refresh(); } }
        public int Id { get; set; }
        public string Name { get; set; }
        public string Description { get; set; }
        public string AccessibleDescription { get; set; }
        public object Tag { get; set; }
        public BarManager Manager { get; set; }
        public BarItemPaintStyle PaintStyle { get; set; }
        public SuperToolTip SuperTip { get; set; }
        public BarItemImageOptions ImageOptions { get; } = new BarItemImageOptions();
        public BarItemAppearance ItemAppearance { get; } = new BarItemAppearance();
        public Image Glyph { get => ImageOptions.Image; set => ImageOptions.Image = value; }
        public void PerformClick() => OnClick(null);
        /// <summary>The sender is the bar manager that holds the item, as DevExpress gives it (the item itself when it has none).</summary>
        protected internal virtual void OnClick(BarItemLink link) => ItemClick?.Invoke((object)Manager ?? this, new ItemClickEventArgs(this, link));

        /// <summary>Adds the tool strip item(s) that show this item to a strip or a drop-down.</summary>
        internal virtual void AddViews(ToolStripItemCollection to, BarItemLink link, bool inMenu)
        {
            ToolStripItem t = inMenu ? new ToolStripMenuItem() : new ToolStripButton();
            t.Click += (s, e) => OnClick(link);
            to.Add(Track(t));
        }
        protected ToolStripItem Track(ToolStripItem t)
        {
            views.Add(t);
            t.Disposed += (s, e) => views.Remove(t);
            UpdateView(t);
            return t;
        }
        protected IEnumerable<ToolStripItem> Views => views.ToArray();
        protected virtual void UpdateView(ToolStripItem t)
        {
            if (!(t is ToolStripControlHost)) t.Text = caption;
            t.Enabled = enabled;
            t.Visible = visibility != BarItemVisibility.Never && visibility != BarItemVisibility.OnlyInCustomizing;
            t.ToolTipText = SuperTip?.ToString();
            if (!(t is ToolStripControlHost)) t.Image = ImageOptions.Image ?? ImageOptions.LargeImage;
            ItemAppearance.Normal.ApplyTo(t);
        }
        protected void Refresh() { foreach (var v in views.ToArray()) UpdateView(v); }
    }

    public class BarButtonItem : BarItem
    {
        public BarButtonItem() { }
        public BarButtonItem(BarManager manager, string caption) { Manager = manager; Caption = caption; }
    }

    public class BarStaticItem : BarItem
    {
        internal override void AddViews(ToolStripItemCollection to, BarItemLink link, bool inMenu)
        {
            var t = new ToolStripStatusLabel();
            t.Click += (s, e) => OnClick(link);
            to.Add(Track(t));
        }
    }

    public class BarCheckItem : BarItem
    {
        bool isChecked;
        public event ItemClickEventHandler CheckedChanged;
        public bool Checked
        {
            get => isChecked;
            set { if (isChecked == value) return; isChecked = value; Refresh(); CheckedChanged?.Invoke(this, new ItemClickEventArgs(this, null)); }
        }
        public bool BindableChecked { get => Checked; set => Checked = value; }
        protected internal override void OnClick(BarItemLink link) { Checked = !Checked; base.OnClick(link); }
        protected override void UpdateView(ToolStripItem t)
        {
            base.UpdateView(t);
            if (t is ToolStripButton b) b.Checked = isChecked;
            if (t is ToolStripMenuItem m) m.Checked = isChecked;
        }
    }

    /// <summary>
    /// Drawn as a checked button or menu item, not as the toggle switch DevExpress draws.
    /// </summary>
    public class BarToggleSwitchItem : BarCheckItem { }

    /// <summary>A drop-down of the item links given by LinksPersistInfo or AddItem.</summary>
    public class BarSubItem : BarItem
    {
        public BarSubItem() { LinksPersistInfo.Changed += (s, e) => Rebuild(); }
        public LinksInfo LinksPersistInfo { get; } = new LinksInfo();
        public BarItemLink AddItem(BarItem item) { LinksPersistInfo.Add(new LinkPersistInfo(item)); return new BarItemLink(item, false); }
        internal override void AddViews(ToolStripItemCollection to, BarItemLink link, bool inMenu)
        {
            ToolStripDropDownItem t = inMenu ? new ToolStripMenuItem() : (ToolStripDropDownItem)new ToolStripDropDownButton();
            Fill(t);
            to.Add(Track(t));
        }
        void Fill(ToolStripDropDownItem t)
        {
            foreach (var old in t.DropDownItems.Cast<ToolStripItem>().ToArray()) old.Dispose();
            foreach (var l in LinksPersistInfo)
            {
                if (l.Item == null) continue;
                if (l.BeginGroup && t.DropDownItems.Count > 0) t.DropDownItems.Add(new ToolStripSeparator());
                l.Item.AddViews(t.DropDownItems, new BarItemLink(l.Item, l.BeginGroup), true);
            }
        }
        void Rebuild() { foreach (var v in Views) if (v is ToolStripDropDownItem d) Fill(d); }
    }

    /// <summary>An editor in a bar: a combo box for a RepositoryItemComboBox, a text box otherwise.</summary>
    public class BarEditItem : BarItem
    {
        object editValue;
        RepositoryItem edit;
        public event EventHandler EditValueChanged;
        public RepositoryItem Edit
        {
            get => edit;
            set { edit = value; if (edit is RepositoryItemComboBox c) c.Items.Changed += (s, e) => Refresh(); }
        }
        public int EditWidth { get; set; } = 100;
        public object EditValue
        {
            get => editValue;
            set { if (Equals(editValue, value)) return; editValue = value; Refresh(); EditValueChanged?.Invoke(this, EventArgs.Empty); }
        }
        internal override void AddViews(ToolStripItemCollection to, BarItemLink link, bool inMenu)
        {
            if (!string.IsNullOrEmpty(Caption)) to.Add(Track(new ToolStripLabel()));
            ToolStripControlHost t;
            if (edit is RepositoryItemComboBox)
            {
                var c = new ToolStripComboBox();
                c.SelectedIndexChanged += (s, e) => { if (c.SelectedIndex >= 0) EditValue = c.SelectedItem; };
                c.TextChanged += (s, e) => { if (c.SelectedIndex < 0) EditValue = c.Text; };
                t = c;
            }
            else
            {
                var b = new ToolStripTextBox();
                b.TextChanged += (s, e) => EditValue = b.Text;
                t = b;
            }
            t.AutoSize = false;
            t.Width = EditWidth > 0 ? EditWidth : 100;
            // Mono's tool strip host disposes its control from its finalizer, on the finalizer thread, which fails when the
            // program ends; the host is disposed with its strip.
            GC.SuppressFinalize(t);
            t.Click += (s, e) => OnClick(link);
            to.Add(Track(t));
        }
        protected override void UpdateView(ToolStripItem t)
        {
            base.UpdateView(t);
            if (t is ToolStripLabel) t.Text = Caption;
            else if (t is ToolStripComboBox c)
            {
                var items = ((RepositoryItemComboBox)edit).Items;
                if (!c.Items.Cast<object>().SequenceEqual(items)) { c.Items.Clear(); c.Items.AddRange(items.ToArray()); }
                int i = editValue == null ? -1 : c.Items.IndexOf(editValue);
                if (c.SelectedIndex != i) c.SelectedIndex = i;
                if (i < 0 && c.Text != Convert.ToString(editValue)) c.Text = Convert.ToString(editValue);
            }
            else if (t is ToolStripTextBox b && b.Text != Convert.ToString(editValue)) b.Text = Convert.ToString(editValue);
        }
    }

    /// <summary>Skin pickers: there are no skins here, so they show nothing.</summary>
    public class SkinRibbonGalleryBarItem : BarItem { internal override void AddViews(ToolStripItemCollection to, BarItemLink link, bool inMenu) { } }
    public class SkinPaletteRibbonGalleryBarItem : SkinRibbonGalleryBarItem { }
    public class SkinDropDownButtonItem : SkinRibbonGalleryBarItem { }
    public class SkinPaletteDropDownButtonItem : SkinRibbonGalleryBarItem { }

    public class BarItemLink
    {
        public BarItemLink(BarItem item, bool beginGroup) { Item = item; BeginGroup = beginGroup; }
        public BarItem Item { get; }
        public bool BeginGroup { get; set; }
        public string Caption => Item.Caption;
    }

    public class BarItemLinkCollection : NotifyCollection<BarItemLink>
    {
        public BarItemLink Add(BarItem item) => Add(item, false);
        public BarItemLink Add(BarItem item, bool beginGroup) { var l = new BarItemLink(item, beginGroup); Add(l); return l; }
    }

    public class LinkPersistInfo
    {
        public LinkPersistInfo() { }
        public LinkPersistInfo(BarItem item) { Item = item; }
        public LinkPersistInfo(BarItem item, bool beginGroup) { Item = item; BeginGroup = beginGroup; }
        /// <summary>
        /// userDefine, keyTip and mostRecentlyUsed are ignored. Visible is stored but never read
        /// when strips are filled, so a link with Visible false still shows here, unlike
        /// DevExpress, which hides it.
        /// </summary>
        public LinkPersistInfo(BarLinkUserDefines userDefine, BarItem item, string keyTip, bool beginGroup, bool visible, bool mostRecentlyUsed, int width)
        { Item = item; BeginGroup = beginGroup; Visible = visible; Width = width; if (item is BarEditItem e && width > 0) e.EditWidth = width; }
        public BarItem Item { get; set; }
        public bool BeginGroup { get; set; }
        public bool Visible { get; set; } = true;
        public int Width { get; set; }
    }

    public class LinksInfo : NotifyCollection<LinkPersistInfo>
    {
        public void AddRange(LinkPersistInfo[] links) => base.AddRange(links);
    }

    public class BarItems : NotifyCollection<BarItem>
    {
        public void AddRange(BarItem[] items) => base.AddRange(items);
    }

    /// <summary>
    /// None of these options changes how a bar is drawn here, while DevExpress honours them; for
    /// example, MultiLine lets the links wrap over several rows.
    /// </summary>
    public class BarOptions
    {
        public bool AllowQuickCustomization { get; set; } = true;
        public bool DrawDragBorder { get; set; } = true;
        public bool MultiLine { get; set; }
        public bool UseWholeRow { get; set; }
    }

    /// <summary>A toolbar, main menu or status bar of a BarManager, shown as a WinForms tool strip.</summary>
    public class Bar
    {
        internal ToolStrip Strip;
        public Bar() { LinksPersistInfo.Changed += (s, e) => Fill(); }
        public Bar(BarManager manager, string name) : this() { BarName = name; manager?.Bars.Add(this); }
        public string BarName { get; set; }
        public string Text { get; set; }
        public int DockCol { get; set; }
        public int DockRow { get; set; }
        public Point FloatLocation { get; set; }
        public BarDockStyle DockStyle { get; set; } = BarDockStyle.Top;
        public BarCanDockStyle CanDockStyle { get; set; } = BarCanDockStyle.All;
        public BarOptions OptionsBar { get; } = new BarOptions();
        public LinksInfo LinksPersistInfo { get; } = new LinksInfo();
        public BarManager Manager { get; internal set; }
        /// <summary>
        /// Before CreateStrip runs, this reads true and a value that is set is dropped, so a bar
        /// hidden before its strip exists still shows. DevExpress keeps the value.
        /// </summary>
        public bool Visible { get => Strip?.Visible ?? true; set { if (Strip != null) Strip.Visible = value; } }
        public IEnumerable<BarItemLink> ItemLinks => LinksPersistInfo.Select(l => new BarItemLink(l.Item, l.BeginGroup));
        public BarItemLink AddItem(BarItem item) { item.Manager = item.Manager ?? Manager; var l = new LinkPersistInfo(item); LinksPersistInfo.Add(l); return new BarItemLink(item, false); }

        internal ToolStrip CreateStrip()
        {
            Strip = Manager != null && Manager.StatusBar == this ? new StatusStrip() : Manager != null && Manager.MainMenu == this ? new MenuStrip() : new ToolStrip { GripStyle = ToolStripGripStyle.Hidden };
            // Every style other than Bottom, including Left, Right and None, docks at the top
            // here, and DockRow, DockCol and FloatLocation are ignored. DevExpress puts such bars
            // on their side or floating.
            Strip.Dock = DockStyle == BarDockStyle.Bottom ? System.Windows.Forms.DockStyle.Bottom : System.Windows.Forms.DockStyle.Top;
            Fill();
            return Strip;
        }
        void Fill()
        {
            if (Strip == null) return;
            foreach (var old in Strip.Items.Cast<ToolStripItem>().ToArray()) old.Dispose();
            foreach (var l in LinksPersistInfo)
            {
                if (l.Item == null) continue;
                if (l.BeginGroup && Strip.Items.Count > 0) Strip.Items.Add(new ToolStripSeparator());
                l.Item.AddViews(Strip.Items, new BarItemLink(l.Item, l.BeginGroup), Strip is MenuStrip);
            }
        }
    }

    public class Bars : NotifyCollection<Bar>
    {
        public void AddRange(Bar[] bars) => base.AddRange(bars);
        public Bar this[string name] => this.FirstOrDefault(b => b.BarName == name);
    }

    /// <summary>A docking area of a form; the manager puts the strips of its bars into it.</summary>
    public class BarDockControl : Panel
    {
        public BarManager Manager { get; set; }
        internal void Take(ToolStrip s)
        {
            Controls.Add(s);
            s.SizeChanged += (o, e) => Fit();
            Fit();
        }
        void Fit() { if (Dock == DockStyle.Top || Dock == DockStyle.Bottom) Height = Controls.Cast<Control>().Sum(c => c.Height); }
    }

    /// <summary>Holds the bars and items of a form; at EndInit (or when bars come later) it shows each bar as a tool strip.</summary>
    public class BarManager : Component, ISupportInitialize, IDXMenuManager
    {
        bool initializing;
        public BarManager() { Bars.Changed += (s, e) => { if (!initializing) Attach(); }; }
        public BarManager(IContainer container) : this() { container?.Add(this); }
        public Bars Bars { get; } = new Bars();
        public BarItems Items { get; } = new BarItems();
        public List<BarDockControl> DockControls { get; } = new List<BarDockControl>();
        public RepositoryItemCollection RepositoryItems { get; } = new RepositoryItemCollection();
        public Control Form { get; set; }
        public Bar MainMenu { get; set; }
        public Bar StatusBar { get; set; }
        public int MaxItemId { get; set; }
        public bool AllowQuickCustomization { get; set; }
        public void BeginInit() => initializing = true;
        public void EndInit() { initializing = false; Attach(); }
        void Attach()
        {
            foreach (var bar in Bars)
            {
                if (bar.Strip != null) continue;
                bar.Manager = this;
                var strip = bar.CreateStrip();
                var dock = DockControls.FirstOrDefault(d => d.Dock == strip.Dock);
                if (dock != null) dock.Take(strip);
                else if (Form != null) Form.Controls.Add(strip);
            }
        }
    }

    /// <summary>
    /// Holds no links and cannot be shown, and its BeginInit and EndInit do nothing, unlike the
    /// DevExpress popup menu, which lists item links and opens with ShowPopup.
    /// </summary>
    public class PopupMenu : Component, ISupportInitialize
    {
        public void BeginInit() { }
        public void EndInit() { }
        public PopupMenu() { }
        public PopupMenu(IContainer container) { container?.Add(this); }
        public string Name { get; set; }
        public BarManager Manager { get; set; }
        public Ribbon.RibbonControl Ribbon { get; set; }
    }
}

namespace DevExpress.XtraBars.Ribbon
{
    public enum RibbonMdiMergeStyle { Default, Always, OnlyWhenMaximized, Never }

    public class RibbonPageGroup
    {
        bool visible = true; string text = "";
        public RibbonPageGroup() { ItemLinks.Changed += (s, e) => Page?.Ribbon?.Rebuild(); }
        public RibbonPageGroup(string text) : this() { this.text = text; }
        public RibbonPage Page { get; internal set; }
        public string Name { get; set; }
        public string Text { get => text; set { text = value; Page?.Ribbon?.Rebuild(); } }
        public bool Visible { get => visible; set { visible = value; Page?.Ribbon?.Rebuild(); } }
        public BarItemLinkCollection ItemLinks { get; } = new BarItemLinkCollection();
    }

    public class RibbonPageGroupCollection : NotifyCollection<RibbonPageGroup>
    {
        readonly RibbonPage page;
        internal RibbonPageGroupCollection(RibbonPage page) { this.page = page; }
        public void AddRange(RibbonPageGroup[] groups) => base.AddRange(groups);
        protected override void InsertItem(int index, RibbonPageGroup item) { item.Page = page; base.InsertItem(index, item); }
    }

    public class RibbonPage
    {
        bool visible = true; string text = "";
        public RibbonPage() { Groups = new RibbonPageGroupCollection(this); Groups.Changed += (s, e) => Ribbon?.Rebuild(); }
        public RibbonPage(string text) : this() { this.text = text; }
        public RibbonControl Ribbon { get; internal set; }
        public string Name { get; set; }
        public string Text { get => text; set { text = value; Ribbon?.Rebuild(); } }
        public bool Visible { get => visible; set { visible = value; Ribbon?.Rebuild(); } }
        public BarMenuMerge MergeType { get; set; }
        public RibbonPageGroupCollection Groups { get; }
        public object Tag { get; set; }
    }

    public class RibbonPageCollection : NotifyCollection<RibbonPage>
    {
        readonly RibbonControl owner;
        internal RibbonPageCollection(RibbonControl owner) { this.owner = owner; }
        public void AddRange(RibbonPage[] pages) => base.AddRange(pages);
        protected override void InsertItem(int index, RibbonPage item) { if (owner != null) item.Ribbon = owner; base.InsertItem(index, item); }
    }

    public class RibbonMergeEventArgs : EventArgs
    {
        public RibbonMergeEventArgs(RibbonControl mergeOwner) { MergeOwner = mergeOwner; }
        public RibbonControl MergeOwner { get; }
    }
    public delegate void RibbonMergeEventHandler(object sender, RibbonMergeEventArgs e);

    /// <summary>
    /// The ribbon, shown as a TabControl: one tab per visible page, holding a tool strip with the page's groups
    /// (a separator between groups). An MDI child's ribbon merges its pages in while the child is active.
    /// </summary>
    public class RibbonControl : TabControl, ISupportInitialize, IDXMenuManager
    {
        bool initializing;
        RibbonControl mergedChild;
        public RibbonControl()
        {
            Pages = new RibbonPageCollection(this);
            MergedPages = new RibbonPageCollection(null);
            Pages.Changed += (s, e) => Rebuild();
            MergedPages.Changed += (s, e) => Rebuild();
            Dock = DockStyle.Top;
            Height = 60;
            SelectedIndexChanged += (s, e) => SelectedPageChanged?.Invoke(this, EventArgs.Empty);
        }
        public RibbonPageCollection Pages { get; }
        public RibbonPageCollection MergedPages { get; }
        public BarItems Items => Manager.Items;
        public RepositoryItemCollection RepositoryItems { get; } = new RepositoryItemCollection();
        public BarManager Manager { get; } = new BarManager();
        public BarButtonItem ExpandCollapseItem { get; } = new BarButtonItem();
        public BarButtonItem SearchEditItem { get; } = new BarButtonItem();
        public int MaxItemId { get; set; }
        public RibbonStatusBar StatusBar { get; set; }
        public object ApplicationButtonDropDownControl { get; set; }
        public RibbonMdiMergeStyle MdiMergeStyle { get; set; }
        public event RibbonMergeEventHandler Merge;
        public event RibbonMergeEventHandler BeforeUnMerge;
        public event EventHandler SelectedPageChanged;
        public RibbonControl MergeOwner { get; private set; }

        public RibbonPage SelectedPage
        {
            get => SelectedTab?.Tag as RibbonPage;
            set { foreach (TabPage t in TabPages) if (t.Tag == value) SelectedTab = t; }
        }

        public void BeginInit() => initializing = true;
        public void EndInit() { initializing = false; Rebuild(); }

        internal void Rebuild()
        {
            if (initializing) return;
            var selected = SelectedPage;
            SuspendLayout();
            foreach (var old in TabPages.Cast<TabPage>().ToArray()) { TabPages.Remove(old); old.Dispose(); }
            foreach (var page in Pages.Concat(MergedPages))
            {
                if (!page.Visible) continue;
                var strip = new ToolStrip { Dock = DockStyle.Fill, GripStyle = ToolStripGripStyle.Hidden };
                foreach (var g in page.Groups.Where(g => g.Visible))
                {
                    // A group is marked only by a separator and its Text is never shown, unlike
                    // the DevExpress ribbon, which captions each group.
                    if (strip.Items.Count > 0) strip.Items.Add(new ToolStripSeparator());
                    foreach (var l in g.ItemLinks)
                    {
                        if (l.BeginGroup && strip.Items.Count > 0) strip.Items.Add(new ToolStripSeparator());
                        l.Item.AddViews(strip.Items, l, false);
                    }
                }
                var tab = new TabPage(page.Text) { Tag = page, Name = page.Name };
                tab.Controls.Add(strip);
                TabPages.Add(tab);
            }
            if (selected != null) SelectedPage = selected;
            Height = Font.Height * 2 + 36;
            ResumeLayout();
        }

        /// <summary>Shows the pages of an MDI child's ribbon in this one (the child's own ribbon is hidden).</summary>
        internal void MergeRibbon(RibbonControl child)
        {
            if (mergedChild == child) return;
            UnMergeRibbon();
            // Only Never stops merging here; OnlyWhenMaximized merges just as Always does,
            // whatever the child's window state, unlike DevExpress, which merges only while the
            // child is maximised.
            if (child == null || MdiMergeStyle == RibbonMdiMergeStyle.Never) return;
            mergedChild = child;
            child.MergeOwner = this;
            child.Visible = false;
            // The child's visible pages are appended after the owner's own, each as a tab of its
            // own, and MergeType is not read; DevExpress can combine a child page with an owner
            // page as MergeType says.
            MergedPages.AddRange(child.Pages.Where(p => p.Visible).ToArray());
            Merge?.Invoke(this, new RibbonMergeEventArgs(this));
        }
        internal void UnMergeRibbon()
        {
            if (mergedChild == null) return;
            var args = new RibbonMergeEventArgs(this);
            BeforeUnMerge?.Invoke(this, args);
            MergedPages.Clear();
            if (!mergedChild.IsDisposed) mergedChild.Visible = true;
            mergedChild.MergeOwner = null;
            mergedChild = null;
        }
    }

    /// <summary>The status bar of a ribbon form: a WinForms StatusStrip of item links.</summary>
    public class RibbonStatusBar : StatusStrip
    {
        public RibbonStatusBar() { ItemLinks.Changed += (s, e) => Fill(); }
        public RibbonControl Ribbon { get; set; }
        public BarItemLinkCollection ItemLinks { get; } = new BarItemLinkCollection();
        void Fill()
        {
            foreach (var old in Items.Cast<ToolStripItem>().ToArray()) old.Dispose();
            foreach (var l in ItemLinks)
            {
                if (l.BeginGroup && Items.Count > 0) Items.Add(new ToolStripSeparator());
                l.Item.AddViews(Items, l, false);
            }
        }
    }

    public class ApplicationMenu : PopupMenu
    {
        public ApplicationMenu() { }
        public ApplicationMenu(IContainer container) : base(container) { }
    }

    /// <summary>A form with a ribbon; as an MDI parent it merges the ribbon of the active child.</summary>
    public class RibbonForm : XtraEditors.XtraForm
    {
        public RibbonControl Ribbon { get; set; }
        public RibbonStatusBar StatusBar { get; set; }
        protected override void OnMdiChildActivate(EventArgs e)
        {
            base.OnMdiChildActivate(e);
            if (Ribbon == null) return;
            var child = ActiveMdiChild as RibbonForm;
            if (child?.Ribbon == null || child.IsDisposed || child.Disposing) { Ribbon.UnMergeRibbon(); return; }
            Ribbon.MergeRibbon(child.Ribbon);
            child.FormClosed -= ChildClosed;
            child.FormClosed += ChildClosed;
        }
        void ChildClosed(object sender, FormClosedEventArgs e) { if (((RibbonForm)sender).Ribbon?.MergeOwner == Ribbon) Ribbon.UnMergeRibbon(); }
    }
}

namespace DevExpress.XtraBars.Alerter
{
    public enum AlertFormLocation { TopLeft, TopRight, BottomLeft, BottomRight }

    /// <summary>Shows a small window with a caption and a text near a corner of the screen for AutoFormDelay ms.</summary>
    public class AlertControl : Component
    {
        public AlertControl() { }
        public AlertControl(IContainer container) { container?.Add(this); }
        public int AutoFormDelay { get; set; } = 7000;
        public AlertFormLocation FormLocation { get; set; } = AlertFormLocation.BottomRight;
        public void Show(Form owner, string caption, string text) => Show(owner, caption, text, null);
        public void Show(Form owner, string caption, string text, Image image)
        {
            // Each call opens a plain window at the same corner, so alerts shown together overlap,
            // unlike DevExpress, which stacks further alert windows beside the first.
            var f = new Form { FormBorderStyle = FormBorderStyle.FixedToolWindow, ShowInTaskbar = false, TopMost = true, Text = caption, StartPosition = FormStartPosition.Manual, Size = new Size(320, 120) };
            f.Controls.Add(new Label { Text = text, Dock = DockStyle.Fill, Padding = new Padding(8), Image = image, ImageAlign = ContentAlignment.MiddleLeft });
            var area = Screen.PrimaryScreen.WorkingArea;
            bool right = FormLocation == AlertFormLocation.TopRight || FormLocation == AlertFormLocation.BottomRight;
            bool bottom = FormLocation == AlertFormLocation.BottomLeft || FormLocation == AlertFormLocation.BottomRight;
            f.Location = new Point(right ? area.Right - f.Width - 8 : area.Left + 8, bottom ? area.Bottom - f.Height - 8 : area.Top + 8);
            var timer = new Timer { Interval = Math.Max(1, AutoFormDelay) };
            timer.Tick += (s, e) => { timer.Dispose(); f.Close(); };
            f.FormClosed += (s, e) => timer.Dispose();
            f.Show();
            timer.Start();
        }
    }
}

namespace DevExpress.XtraBars.Docking2010.Views
{
    public class BaseView : Component, ISupportInitialize
    {
        public void BeginInit() { }
        public void EndInit() { }
        public DocumentManager Manager { get; internal set; }
    }
}

namespace DevExpress.XtraBars.Docking2010.Views.Tabbed
{
    public class TabbedView : BaseView
    {
        public TabbedView() { }
        public TabbedView(IContainer container) { container?.Add(this); }
    }
}

namespace DevExpress.XtraBars.Docking2010
{
    /// <summary>Tabbed MDI: MDI children are maximised and a strip of buttons, one per child, switches between them.</summary>
    public class DocumentManager : Component, ISupportInitialize
    {
        public void BeginInit() { }
        public void EndInit() { }
        Form parent;
        ToolStrip tabs;
        public DocumentManager() { }
        public DocumentManager(IContainer container) { container?.Add(this); }
        public Views.BaseView View { get; set; }
        /// <summary>
        /// Nothing here reads ViewCollection. Only whether View is a TabbedView matters, and then
        /// only to maximise the active child.
        /// </summary>
        public NotifyCollection<Views.BaseView> ViewCollection { get; } = new NotifyCollection<Views.BaseView>();
        public IDXMenuManager MenuManager { get; set; }
        public Form MdiParent
        {
            get => parent;
            set
            {
                parent = value;
                if (parent == null) return;
                tabs = new ToolStrip { Dock = DockStyle.Top, GripStyle = ToolStripGripStyle.Hidden, Visible = false };
                parent.Controls.Add(tabs);
                parent.MdiChildActivate += (s, e) => ShowTabs();
            }
        }
        readonly HashSet<Form> known = new HashSet<Form>();
        /// <summary>A tab for each child window open; closing, a child that is closing, has none.</summary>
        void ShowTabs(Form closing = null)
        {
            foreach (var old in tabs.Items.Cast<ToolStripItem>().ToArray()) old.Dispose();
            var active = parent.ActiveMdiChild == closing ? null : parent.ActiveMdiChild;
            foreach (var child in parent.MdiChildren)
            {
                if (child.IsDisposed || child.Disposing || child == closing) continue;
                var f = child;
                if (known.Add(f)) { f.FormClosed += (s, e) => { known.Remove(f); Detach(f); ShowTabs(f); }; f.TextChanged += Retitle; }
                var b = new ToolStripButton(f.Text) { Checked = f == active, Tag = f };
                b.Click += (s, e) => f.Activate();
                tabs.Items.Add(b);
            }
            tabs.Visible = tabs.Items.Count > 0;
            if (active != null && active.WindowState != FormWindowState.Maximized && View is Views.Tabbed.TabbedView) active.WindowState = FormWindowState.Maximized;
        }
        /// <summary>A tab reads its window's text as it changes.</summary>
        void Retitle(object sender, EventArgs e) { foreach (var b in tabs.Items.Cast<ToolStripItem>().Where(b => b.Tag == sender)) b.Text = ((Form)sender).Text; }

        /// <summary>
        /// A closed window takes a new title, size or place quietly, as on Windows: Mono's MDI window manager stays on
        /// those events of its closed child and throws there, reading the parent that the child no longer has.
        /// </summary>
        static void Detach(Form f)
        {
            var manager = typeof(Form).GetField("window_manager", BindingFlags.Instance | BindingFlags.NonPublic)?.GetValue(f);
            if (manager == null) return;
            foreach (var (name, remove) in new (string, Action<EventHandler>)[] { ("FormTextChangedHandler", h => f.TextChanged -= h),
                ("FormSizeChangedHandler", h => f.SizeChanged -= h), ("FormLocationChangedHandler", h => f.LocationChanged -= h) })
            {
                var m = manager.GetType().GetMethod(name, BindingFlags.Instance | BindingFlags.NonPublic);
                if (m != null) remove((EventHandler)Delegate.CreateDelegate(typeof(EventHandler), manager, m));
            }
        }
    }
}

// Stands in for the DevExpress WinForms controls (not served by any registry): DevExpress.XtraTab,
// DevExpress.XtraLayout, DevExpress.XtraWizard and DevExpress.XtraSplashScreen, on WinForms containers.
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using System.Xml.Linq;
using DevExpress.Utils;

namespace DevExpress.XtraTab
{
    public class PageAppearance
    {
        /// <summary>
        /// Only PageClient is applied, to the page body. Header and HeaderActive change nothing in
        /// this stub, unlike DevExpress, where they style the tab headers.
        /// </summary>
        public AppearanceObject Header { get; } = new AppearanceObject();
        public AppearanceObject HeaderActive { get; } = new AppearanceObject();
        public AppearanceObject PageClient { get; } = new AppearanceObject();
    }

    public class TabPageChangedEventArgs : EventArgs
    {
        public TabPageChangedEventArgs(XtraTabPage page) { Page = page; }
        public XtraTabPage Page { get; }
    }
    public delegate void TabPageChangedEventHandler(object sender, TabPageChangedEventArgs e);

    /// <summary>A WinForms TabPage; PageVisible takes it out of (or back into) its tab control.</summary>
    public class XtraTabPage : TabPage
    {
        bool visible = true;
        internal XtraTabControl Owner;
        public XtraTabPage() { Appearance.PageClient.Changed += (s, e) => Appearance.PageClient.ApplyTo(this); }
        public PageAppearance Appearance { get; } = new PageAppearance();
        public bool PageVisible
        {
            get => visible;
            // Hiding a page takes it out of TabPages in this stub, so TabPages.Count and indexes
            // such as SelectedTabPageIndex skip hidden pages. The DevExpress XtraTabControl keeps
            // hidden pages in TabPages and only hides their headers.
            set { if (visible == value) return; visible = value; (Parent as XtraTabControl ?? Owner)?.SetPageVisible(this, value); }
        }
    }

    /// <summary>A WinForms TabControl of XtraTabPages.</summary>
    public class XtraTabControl : TabControl, ISupportInitialize
    {
        readonly List<XtraTabPage> all = new List<XtraTabPage>();
        bool hiding;
        public XtraTabControl()
        {
            Appearance.Changed += (s, e) => Appearance.ApplyTo(this);
            AppearancePage.PageClient.Changed += (s, e) => { foreach (var p in all) AppearancePage.PageClient.ApplyTo(p); };
            SelectedIndexChanged += (s, e) => SelectedPageChanged?.Invoke(this, new TabPageChangedEventArgs(SelectedTabPage));
        }
        public PageAppearance AppearancePage { get; } = new PageAppearance();
        public new AppearanceObject Appearance { get; } = new AppearanceObject();
        public new Padding Padding { get; set; }
        public event TabPageChangedEventHandler SelectedPageChanged;
        public XtraTabPage SelectedTabPage { get => SelectedTab as XtraTabPage; set => SelectedTab = value; }
        public int SelectedTabPageIndex { get => SelectedIndex; set => SelectedIndex = value; }
        protected override void OnControlAdded(ControlEventArgs e)
        {
            base.OnControlAdded(e);
            if (e.Control is XtraTabPage p && !all.Contains(p)) { all.Add(p); p.Owner = this; }
        }
        protected override void OnControlRemoved(ControlEventArgs e)
        {
            base.OnControlRemoved(e);
            if (!hiding && e.Control is XtraTabPage p) all.Remove(p);
        }
        internal void SetPageVisible(XtraTabPage page, bool visible)
        {
            hiding = true;
            if (!visible) TabPages.Remove(page);
            else if (!TabPages.Contains(page)) TabPages.Insert(all.TakeWhile(p => p != page).Count(p => p.PageVisible), page);
            hiding = false;
        }
        public void BeginInit() { }
        public void EndInit() { }
    }
}

namespace DevExpress.XtraLayout
{
    public enum LayoutVisibility { Always, Never, OnlyInCustomization, OnlyInRuntime }

    /// <summary>An item of a layout: a captioned control, an empty space or a group.</summary>
    public class BaseLayoutItem : Component
    {
        string text = ""; bool textVisible = true; LayoutVisibility visibility;
        public LayoutControlGroup Parent { get; internal set; }
        public string Name { get; set; }
        public string Text { get => text; set { text = value; Changed(); } }
        public bool TextVisible { get => textVisible; set { textVisible = value; Changed(); } }
        public LayoutVisibility Visibility { get => visibility; set { visibility = value; Changed(); } }
        /// <summary>
        /// Size, Location and MinSize are only stored in this stub, where groups stack their items
        /// top to bottom in two columns. The DevExpress LayoutControl uses these values to size and
        /// place its items.
        /// </summary>
        public Size Size { get; set; }
        public Point Location { get; set; }
        public Size MinSize { get; set; }
        public object Tag { get; set; }
        public virtual LayoutControl Owner => Parent?.Owner;
        protected void Changed() => Owner?.Relayout();
        internal bool Shown => visibility == LayoutVisibility.Always || visibility == LayoutVisibility.OnlyInRuntime;
    }

    public class LayoutControlItem : BaseLayoutItem
    {
        Control control;
        public LayoutControlItem() { }
        public LayoutControlItem(LayoutControl layoutControl, Control control) { Control = control; layoutControl?.Root.AddItem(this); }
        public Control Control { get => control; set { control = value; Changed(); } }
    }

    public class LayoutGroupItemCollection : NotifyCollection<BaseLayoutItem>
    {
        readonly LayoutControlGroup group;
        internal LayoutGroupItemCollection(LayoutControlGroup group) { this.group = group; }
        public void AddRange(BaseLayoutItem[] items) => base.AddRange(items);
        protected override void InsertItem(int index, BaseLayoutItem item)
        {
            item.Parent = group;
            if (string.IsNullOrEmpty(item.Name))
            {
                var top = group; while (top.Parent != null) top = top.Parent;
                item.Name = (item is LayoutControlGroup ? "layoutControlGroup" : "layoutControlItem") + (top.AllItems().Count() + 1);
            }
            base.InsertItem(index, item);
        }
    }

    /// <summary>A group of layout items laid out top to bottom, in a GroupBox when its border shows.</summary>
    public class LayoutControlGroup : BaseLayoutItem, ISupportInitialize
    {
        bool borders = true;
        internal LayoutControl owner;
        public LayoutControlGroup() { Items = new LayoutGroupItemCollection(this); Items.Changed += (s, e) => Changed(); }
        public LayoutGroupItemCollection Items { get; }
        public override LayoutControl Owner => owner ?? base.Owner;
        public bool GroupBordersVisible { get => borders; set { borders = value; Changed(); } }
        public DefaultBoolean EnableIndentsWithoutBorders { get; set; }
        /// <summary>
        /// GroupStyle, ExpandButtonVisible and Expanded are only stored in this stub: no group here
        /// draws an expand button or collapses, as DevExpress groups do.
        /// </summary>
        public GroupStyle GroupStyle { get; set; }
        public bool ExpandButtonVisible { get; set; }
        public bool Expanded { get; set; } = true;
        public LayoutControlItem AddItem() => AddItem("", null);
        public LayoutControlItem AddItem(string text) => AddItem(text, null);
        public LayoutControlItem AddItem(string text, Control control) => (LayoutControlItem)AddItem(new LayoutControlItem { Text = text, Control = control, Name = control?.Name });
        public BaseLayoutItem AddItem(BaseLayoutItem item) { Items.Add(item); return item; }
        public LayoutControlGroup AddGroup() => AddGroup("");
        public LayoutControlGroup AddGroup(string text) => (LayoutControlGroup)AddItem(new LayoutControlGroup { Text = text });
        public void Add(BaseLayoutItem item) => Items.Add(item);
        public void Remove(BaseLayoutItem item) => Items.Remove(item);
        public void Clear() => Items.Clear();
        public void BeginInit() { }
        public void EndInit() { }
        internal Control Build()
        {
            var t = new TableLayoutPanel { ColumnCount = 2, AutoSize = true, AutoSizeMode = AutoSizeMode.GrowAndShrink, Dock = DockStyle.Top };
            t.ColumnStyles.Add(new ColumnStyle(SizeType.AutoSize));
            t.ColumnStyles.Add(new ColumnStyle(SizeType.Percent, 100));
            int row = 0;
            foreach (var item in Items.Where(i => i.Shown))
            {
                if (item is LayoutControlItem li)
                {
                    if (li.TextVisible && !string.IsNullOrEmpty(li.Text)) t.Controls.Add(new Label { Text = li.Text, AutoSize = true, Anchor = AnchorStyles.Left }, 0, row);
                    if (li.Control != null) { li.Control.Dock = DockStyle.None; li.Control.Anchor = AnchorStyles.Left | AnchorStyles.Right; t.Controls.Add(li.Control, 1, row); }
                }
                else if (item is LayoutControlGroup g)
                {
                    var c = g.Build();
                    c.Dock = DockStyle.Fill;
                    t.Controls.Add(c, 0, row);
                    t.SetColumnSpan(c, 2);
                }
                row++;
            }
            t.RowCount = row;
            if (!GroupBordersVisible) return t;
            var box = new GroupBox { Text = TextVisible ? Text : "", AutoSize = true, AutoSizeMode = AutoSizeMode.GrowAndShrink, Dock = DockStyle.Top };
            box.Controls.Add(t);
            return box;
        }
        internal IEnumerable<BaseLayoutItem> AllItems() => Items.SelectMany(i => new[] { i }.Concat(i is LayoutControlGroup g ? g.AllItems() : Enumerable.Empty<BaseLayoutItem>()));
    }

    public class OptionsCustomizationForm
    {
        /// <summary>
        /// Both flags have no effect in this stub, whose customization dialog has no save or load
        /// buttons, unlike the DevExpress customization form.
        /// </summary>
        public bool ShowSaveButton { get; set; } = true;
        public bool ShowLoadButton { get; set; } = true;
    }

    /// <summary>A scrolling panel that lays out the items of its Root group.</summary>
    public class LayoutControl : Panel, ISupportInitialize
    {
        LayoutControlGroup root;
        int updating;
        /// <summary>Holds the controls of the items not shown, which live on until shown again.</summary>
        readonly Panel hidden = new Panel { Visible = false };
        public LayoutControl() { AutoScroll = true; Root = new LayoutControlGroup { GroupBordersVisible = false, TextVisible = false, Name = "Root" }; }
        public LayoutControlGroup Root { get => root; set { root = value; if (root != null) root.owner = this; Relayout(); } }
        public OptionsCustomizationForm OptionsCustomizationForm { get; } = new OptionsCustomizationForm();
        public IEnumerable<BaseLayoutItem> Items => root?.AllItems() ?? Enumerable.Empty<BaseLayoutItem>();
        public void BeginUpdate() => updating++;
        public void EndUpdate() { if (--updating <= 0) { updating = 0; Relayout(); } }
        public void BeginInit() => BeginUpdate();
        public void EndInit() => EndUpdate();
        internal void Relayout()
        {
            if (updating > 0 || root == null) return;
            SuspendLayout();
            var old = Controls.Cast<Control>().Where(c => c != hidden).ToArray();
            var body = root.Build();
            // Only the panels and captions built for the last layout go; the items' own controls stay, shown or hidden.
            foreach (var c in Items.OfType<LayoutControlItem>().Select(i => i.Control).Where(c => c != null && !body.Contains(c))) hidden.Controls.Add(c);
            foreach (var c in old) { Controls.Remove(c); c.Dispose(); }
            Controls.Add(hidden);
            Controls.Add(body);
            ResumeLayout();
        }

        /// <summary>Writes the items' names, captions, visibility and order.</summary>
        public void SaveLayoutToXml(string path) => Save(root).Save(path);
        /// <summary>
        /// The XML written here has one Item element per item and is not the DevExpress layout
        /// format. Layout files saved by the DevExpress LayoutControl therefore can't be restored
        /// by this stub, and files saved here can't be restored by the DevExpress control.
        /// </summary>
        static XElement Save(BaseLayoutItem i) => new XElement("Item", new XAttribute("Name", i.Name ?? ""), new XAttribute("Text", i.Text ?? ""),
            new XAttribute("TextVisible", i.TextVisible), new XAttribute("Visibility", i.Visibility), (i as LayoutControlGroup)?.Items.Select(Save));
        /// <summary>Gives the named items the captions, visibility and order of the file.</summary>
        public void RestoreLayoutFromXml(string path)
        {
            BeginUpdate();
            try { Restore(root, XElement.Load(path)); } finally { EndUpdate(); }
        }
        void Restore(LayoutControlGroup g, XElement e)
        {
            int pos = 0;
            foreach (var x in e.Elements("Item"))
            {
                var item = g.Items.FirstOrDefault(i => i.Name == (string)x.Attribute("Name"));
                if (item == null) continue;
                item.Text = (string)x.Attribute("Text");
                item.TextVisible = (bool)x.Attribute("TextVisible");
                item.Visibility = (LayoutVisibility)Enum.Parse(typeof(LayoutVisibility), (string)x.Attribute("Visibility"));
                g.Items.Remove(item); g.Items.Insert(Math.Min(pos++, g.Items.Count), item);
                if (item is LayoutControlGroup sub) Restore(sub, x);
            }
        }

        /// <summary>A dialog to show or hide the items and move them up or down in their group.</summary>
        public void ShowCustomizationForm()
        {
            // The dialog in this stub is a checked list with up and down buttons, unlike the
            // DevExpress customization form, where items are dragged, resized and moved to a
            // hidden-items list.
            var items = Items.ToList();
            var list = new CheckedListBox { Dock = DockStyle.Fill, CheckOnClick = true };
            bool filling = false;
            // Mono raises ItemCheck for each ticked item added: those are no user's ticks. It also leaves the last row
            // drawn unticked after a refill, so the list is drawn again.
            void Fill(BaseLayoutItem sel)
            {
                filling = true;
                items = Items.ToList();
                list.Items.Clear();
                foreach (var i in items) list.Items.Add(string.IsNullOrEmpty(i.Text) ? i.Name : i.Text, i.Shown);
                list.SelectedIndex = items.IndexOf(sel);
                filling = false;
                list.Invalidate();
            }
            void Move(int d)
            {
                if (list.SelectedIndex < 0) return;
                var i = items[list.SelectedIndex]; var g = i.Parent; int k = g.Items.IndexOf(i) + d;
                if (k < 0 || k >= g.Items.Count) return;
                // Laid out once, with the item back in its group: a layout without it would dispose its control.
                BeginUpdate();
                try { g.Items.Remove(i); g.Items.Insert(k, i); } finally { EndUpdate(); }
                Fill(i);
            }
            Fill(null);
            list.ItemCheck += (s, e) => { if (!filling) items[e.Index].Visibility = e.NewValue == CheckState.Checked ? LayoutVisibility.Always : LayoutVisibility.Never; };
            var up = new Button { Text = "▲", Dock = DockStyle.Top }; up.Click += (s, e) => Move(-1);
            var down = new Button { Text = "▼", Dock = DockStyle.Top }; down.Click += (s, e) => Move(1);
            var side = new Panel { Dock = DockStyle.Right, Width = 40 };
            side.Controls.Add(down); side.Controls.Add(up);
            using (var f = new Form { Text = Text, Size = new Size(320, 400), StartPosition = FormStartPosition.CenterParent })
            {
                f.Controls.Add(list); f.Controls.Add(side);
                f.ShowDialog(FindForm());
            }
        }
    }
}

namespace DevExpress.XtraWizard
{
    public class WizardPageValidatingEventArgs : EventArgs
    {
        public bool Valid { get; set; } = true;
    }
    public delegate void WizardPageValidatingEventHandler(object sender, WizardPageValidatingEventArgs e);

    /// <summary>A page of a wizard: a panel shown while it is the selected page.</summary>
    public class BaseWizardPage : Panel
    {
        public BaseWizardPage() { Dock = DockStyle.Fill; Visible = false; }
        public event WizardPageValidatingEventHandler PageValidating;
        internal bool Validate()
        {
            var e = new WizardPageValidatingEventArgs();
            PageValidating?.Invoke(this, e);
            return e.Valid;
        }
        public virtual string DescriptionText { get; set; }
    }

    public class WizardPage : BaseWizardPage { }

    /// <summary>A page with a fixed text (introduction or finish) and a line telling how to go on.</summary>
    public class TextWizardPage : BaseWizardPage
    {
        protected readonly Label Body = new Label { Dock = DockStyle.Fill, Padding = new Padding(12) };
        protected readonly Label Proceed = new Label { Dock = DockStyle.Bottom, Height = 30, Padding = new Padding(12, 0, 0, 0) };
        public TextWizardPage() { Controls.Add(Body); Controls.Add(Proceed); }
        public string ProceedText { get => Proceed.Text; set => Proceed.Text = value; }
    }

    public class WelcomeWizardPage : TextWizardPage
    {
        public string IntroductionText { get => Body.Text; set => Body.Text = value; }
    }

    public class CompletionWizardPage : TextWizardPage
    {
        public string FinishText { get => Body.Text; set => Body.Text = value; }
    }

    public class WizardPageCollection : NotifyCollection<BaseWizardPage>
    {
        public void AddRange(BaseWizardPage[] pages) => base.AddRange(pages);
    }

    /// <summary>
    /// A wizard: a title bar with the page's Text and DescriptionText, the selected page, and Back / Next /
    /// Finish / Cancel / Help buttons. Next validates the page (PageValidating); on the last page it raises FinishClick.
    /// </summary>
    public class WizardControl : Control, ISupportInitialize
    {
        readonly Label title = new Label { Dock = DockStyle.Top, Height = 24, Font = new Font(Control.DefaultFont, FontStyle.Bold), Padding = new Padding(8, 4, 0, 0) };
        readonly Label description = new Label { Dock = DockStyle.Top, Height = 22, Padding = new Padding(16, 2, 0, 0) };
        readonly FlowLayoutPanel buttons = new FlowLayoutPanel { Dock = DockStyle.Bottom, Height = 36, FlowDirection = FlowDirection.RightToLeft, Padding = new Padding(4) };
        readonly Button back = new Button { Text = "< Back", AutoSize = true }, next = new Button { Text = "Next >", AutoSize = true },
            cancel = new Button { Text = "Cancel", AutoSize = true }, help = new Button { Text = "Help", AutoSize = true, Visible = false };
        BaseWizardPage selected;
        string nextText = "Next >", finishText = "Finish";

        public WizardControl()
        {
            buttons.Controls.AddRange(new Control[] { cancel, next, back, help });
            Controls.Add(description); Controls.Add(title); Controls.Add(buttons);
            // In this stub, Back and Next raise no PrevClick or NextClick events, which the
            // DevExpress WizardControl raises before it moves between pages. Help has no click
            // event and stays hidden.
            back.Click += (s, e) => { int i = Pages.IndexOf(selected); if (i > 0) SelectedPage = Pages[i - 1]; };
            next.Click += (s, e) => Next();
            cancel.Click += (s, e) => CancelClick?.Invoke(this, new CancelEventArgs());
            Pages.Changed += (s, e) => { if (selected == null && Pages.Count > 0) SelectedPage = Pages[0]; };
        }
        public WizardPageCollection Pages { get; } = new WizardPageCollection();
        public event CancelEventHandler FinishClick;
        public event CancelEventHandler CancelClick;
        public event EventHandler SelectedPageChanged;
        public string NextText { get => nextText; set { nextText = value; ShowPage(); } }
        public string FinishText { get => finishText; set { finishText = value; ShowPage(); } }
        public string PreviousText { get => back.Text; set => back.Text = value; }
        public string CancelText { get => cancel.Text; set => cancel.Text = value; }
        public string HelpText { get => help.Text; set => help.Text = value; }
        public BaseWizardPage SelectedPage
        {
            get => selected;
            set
            {
                if (selected == value) return;
                if (selected != null) selected.Visible = false;
                selected = value;
                ShowPage();
                SelectedPageChanged?.Invoke(this, EventArgs.Empty);
            }
        }
        void Next()
        {
            if (selected == null || !selected.Validate()) return;
            int i = Pages.IndexOf(selected);
            if (i < Pages.Count - 1) SelectedPage = Pages[i + 1];
            else FinishClick?.Invoke(this, new CancelEventArgs());
        }
        void ShowPage()
        {
            if (selected == null) return;
            if (selected.Parent != this) Controls.Add(selected);
            selected.BringToFront();
            selected.Visible = true;
            title.Text = selected.Text;
            description.Text = selected.DescriptionText;
            bool last = Pages.IndexOf(selected) == Pages.Count - 1;
            next.Text = last ? finishText : nextText;
            back.Enabled = Pages.IndexOf(selected) > 0;
        }
        protected override void OnControlAdded(ControlEventArgs e)
        {
            base.OnControlAdded(e);
            if (e.Control is BaseWizardPage p) { p.BringToFront(); p.Visible = p == selected; }
        }
        public void BeginInit() { }
        public void EndInit() => ShowPage();
    }
}

namespace DevExpress.XtraSplashScreen
{
    /// <summary>
    /// This stub's SplashScreenManager is an empty component, whereas the DevExpress one shows and
    /// closes splash and wait forms.
    /// </summary>
    public class SplashScreenManager : Component { }
}

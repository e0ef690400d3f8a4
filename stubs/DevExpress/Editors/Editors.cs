// Stands in for the DevExpress WinForms controls (not served by any registry): the editors of
// DevExpress.XtraEditors (+ .Controls, .Repository), each built on the nearest WinForms control.
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.Data;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using DevExpress.Utils;
using DevExpress.Utils.Svg;
using DevExpress.XtraEditors.Controls;
using DevExpress.XtraEditors.Repository;

namespace DevExpress.Utils
{
    /// <summary>A list that tells its owner when it changes.</summary>
    public class NotifyCollection<T> : Collection<T>
    {
        int updating;
        public event EventHandler Changed;
        public void AddRange(IEnumerable<T> items) { BeginUpdate(); foreach (var i in items) Add(i); EndUpdate(); }
        public void BeginUpdate() => updating++;
        public void EndUpdate() { if (--updating <= 0) { updating = 0; OnChanged(); } }
        protected virtual void OnChanged() { if (updating == 0) Changed?.Invoke(this, EventArgs.Empty); }
        protected override void InsertItem(int index, T item) { base.InsertItem(index, item); OnChanged(); }
        protected override void RemoveItem(int index) { base.RemoveItem(index); OnChanged(); }
        protected override void SetItem(int index, T item) { base.SetItem(index, item); OnChanged(); }
        protected override void ClearItems() { base.ClearItems(); OnChanged(); }
    }

    internal static class Tips
    {
        static readonly ToolTip tip = new ToolTip();
        public static void Set(Control c, string text) => tip.SetToolTip(c, text);
    }
}

namespace DevExpress.Utils.Menu
{
    /// <summary>Implemented by the bar manager and the ribbon, which editors take as their menu manager.</summary>
    public interface IDXMenuManager { }
}

namespace DevExpress.XtraEditors.Controls
{
    public enum BorderStyles { Default, NoBorder, Simple, Flat, HotFlat, UltraFlat, Style3D, Office2003 }
    public enum ButtonPredefines { Glyph, Close, Right, Left, Up, Down, OK, Plus, Minus, Redo, Undo, Delete, Search, Clear, Separator, Ellipsis, Combo, DropDown, SpinUp, SpinDown, SpinLeft, SpinRight }
    public enum PaintStyles { Default, Light }

    public class EditorButtonImageOptions
    {
        public Image Image { get; set; }
        public SvgImage SvgImage { get; set; }
        public ImageLocation Location { get; set; }
        public Size SvgImageSize { get; set; }
    }

    public class EditorButton
    {
        public EditorButton() { }
        public EditorButton(ButtonPredefines kind) { Kind = kind; }
        public EditorButton(ButtonPredefines kind, string caption, int width, bool enabled, bool visible, bool isLeft,
            EditorButtonImageOptions imageOptions, KeyShortcut shortcut, AppearanceObject appearance, AppearanceObject appearanceHovered,
            AppearanceObject appearancePressed, AppearanceObject appearanceDisabled, string toolTip, object tag, SuperToolTip superTip, ToolTipAnchor toolTipAnchor)
        {
            // isLeft, the appearances, superTip and toolTipAnchor are taken but dropped in this
            // stub, so every button goes on the right with the default look. DevExpress puts
            // isLeft buttons on the left of the box.
            Kind = kind; Caption = caption; Width = width; Enabled = enabled; Visible = visible;
            ImageOptions = imageOptions ?? new EditorButtonImageOptions(); Shortcut = shortcut; ToolTip = toolTip; Tag = tag;
        }
        public ButtonPredefines Kind { get; set; } = ButtonPredefines.Ellipsis;
        public string Caption { get; set; } = "";
        public int Width { get; set; } = -1;
        public bool Enabled { get; set; } = true;
        public bool Visible { get; set; } = true;
        public EditorButtonImageOptions ImageOptions { get; set; } = new EditorButtonImageOptions();
        public KeyShortcut Shortcut { get; set; }
        public string ToolTip { get; set; }
        public object Tag { get; set; }
        public int Index { get; internal set; }
        internal string Glyph => !string.IsNullOrEmpty(Caption) ? Caption : Kind == ButtonPredefines.Combo || Kind == ButtonPredefines.DropDown ? "▾" : Kind == ButtonPredefines.Ellipsis ? "..." : Kind.ToString();
    }

    public class EditorButtonCollection : NotifyCollection<EditorButton>
    {
        public void AddRange(EditorButton[] buttons) => base.AddRange(buttons);
    }

    public class ButtonPressedEventArgs : EventArgs
    {
        public ButtonPressedEventArgs(EditorButton button) { Button = button; }
        public EditorButton Button { get; }
    }
    public delegate void ButtonPressedEventHandler(object sender, ButtonPressedEventArgs e);

    public class RadioGroupItem
    {
        internal RadioGroupItemCollection Owner;
        bool enabled = true;
        public RadioGroupItem() { }
        public RadioGroupItem(object value, string description) { Value = value; Description = description; }
        public RadioGroupItem(object value, string description, bool enabled) : this(value, description) { this.enabled = enabled; }
        public object Value { get; set; }
        public string Description { get; set; }
        public object Tag { get; set; }
        public bool Enabled { get => enabled; set { enabled = value; Owner?.Refresh(); } }
    }

    public class RadioGroupItemCollection : NotifyCollection<RadioGroupItem>
    {
        public void AddRange(RadioGroupItem[] items) => base.AddRange(items);
        public void Add(object value, string description) => Add(new RadioGroupItem(value, description));
        internal void Refresh() => OnChanged();
        protected override void InsertItem(int index, RadioGroupItem item) { item.Owner = this; base.InsertItem(index, item); }
    }

    public class ComboBoxItemCollection : NotifyCollection<object>
    {
        public void AddRange(object[] items) => base.AddRange(items);
    }
}

namespace DevExpress.XtraEditors.Mask
{
    public enum MaskType { None, DateTime, DateTimeAdvancingCaret, Numeric, RegEx, Regular, Simple, Custom, TimeSpan }
}

namespace DevExpress.XtraEditors.Repository
{
    /// <summary>Settings of an editor; the editor (or bar item) that shows it follows PropertiesChanged.</summary>
    public class RepositoryItem : Component, ISupportInitialize
    {
        bool readOnly;
        public RepositoryItem()
        {
            Appearance.Changed += (s, e) => OnPropertiesChanged();
        }
        public event EventHandler PropertiesChanged;
        public event EventHandler EditValueChanged;
        protected internal void OnPropertiesChanged() => PropertiesChanged?.Invoke(this, EventArgs.Empty);
        internal void RaiseEditValueChanged(object sender) => EditValueChanged?.Invoke(sender, EventArgs.Empty);
        public string Name { get; set; }
        public bool AutoHeight { get; set; } = true;
        public bool ReadOnly { get => readOnly; set { readOnly = value; OnPropertiesChanged(); } }
        /// <summary>
        /// BorderStyle and AutoHeight are only stored in this stub and change nothing, unlike
        /// DevExpress, where they set the editor's border and fit its height to its font.
        /// </summary>
        public BorderStyles BorderStyle { get; set; }
        public AppearanceObject Appearance { get; } = new AppearanceObject();
        public AppearanceObject AppearanceDropDown { get; } = new AppearanceObject();
        public virtual void BeginInit() { }
        public virtual void EndInit() { }
    }

    public class RepositoryItemCollection : NotifyCollection<RepositoryItem>
    {
        public void AddRange(RepositoryItem[] items) => base.AddRange(items);
    }

    public class RepositoryItemTextEdit : RepositoryItem
    {
        char pwd; int max;
        public char PasswordChar { get => pwd; set { pwd = value; OnPropertiesChanged(); } }
        public int MaxLength { get => max; set { max = value; OnPropertiesChanged(); } }
    }

    public class RepositoryItemButtonEdit : RepositoryItemTextEdit
    {
        public RepositoryItemButtonEdit() { Buttons.Changed += (s, e) => OnPropertiesChanged(); }
        public EditorButtonCollection Buttons { get; } = new EditorButtonCollection();
        public BorderStyles ButtonsStyle { get; set; }
        public event ButtonPressedEventHandler ButtonClick;
        internal void RaiseButtonClick(object sender, ButtonPressedEventArgs e) => ButtonClick?.Invoke(sender, e);
    }

    public class RepositoryItemComboBox : RepositoryItemButtonEdit
    {
        public ComboBoxItemCollection Items { get; } = new ComboBoxItemCollection();
        public event EventHandler SelectedIndexChanged;
        internal void RaiseSelectedIndexChanged(object sender) => SelectedIndexChanged?.Invoke(sender, EventArgs.Empty);
    }

    public class RepositoryItemCheckedComboBoxEdit : RepositoryItemButtonEdit { }
    public class RepositoryItemHyperLinkEdit : RepositoryItemButtonEdit { }
    public class RepositoryItemHypertextLabel : RepositoryItem { }
    public class RepositoryItemMemoEdit : RepositoryItemTextEdit { }
    public class RepositoryItemTimeEdit : RepositoryItemButtonEdit { }

    public class RepositoryItemDateEdit : RepositoryItemButtonEdit
    {
        public RepositoryItemTimeEdit CalendarTimeProperties { get; } = new RepositoryItemTimeEdit();
    }

    public class RepositoryItemCheckEdit : RepositoryItem
    {
        string caption = "";
        public string Caption { get => caption; set { caption = value; OnPropertiesChanged(); } }
        public bool AutoWidth { get; set; }
    }

    public class RepositoryItemSearchLookUpEdit : RepositoryItemButtonEdit
    {
        object source; string display = "", valueMember = "";
        public object DataSource { get => source; set { source = value; OnPropertiesChanged(); } }
        public string DisplayMember { get => display; set { display = value; OnPropertiesChanged(); } }
        public string ValueMember { get => valueMember; set { valueMember = value; OnPropertiesChanged(); } }
        /// <summary>The grid view of the popup (a grid type of the other half of the stand-in).</summary>
        public object PopupView { get; set; }
    }

    public class RepositoryItemRadioGroup : RepositoryItem
    {
        public RepositoryItemRadioGroup() { Items.Changed += (s, e) => OnPropertiesChanged(); }
        public RadioGroupItemCollection Items { get; } = new RadioGroupItemCollection();
        public int Columns { get; set; }
    }

    public class RepositoryItemProgressBar : RepositoryItem
    {
        int min, max = 100;
        public int Minimum { get => min; set { min = value; OnPropertiesChanged(); } }
        public int Maximum { get => max; set { max = value; OnPropertiesChanged(); } }
    }
}

namespace DevExpress.XtraEditors
{
    public enum ImageLocation { Default, TopLeft, TopCenter, TopRight, MiddleLeft, MiddleCenter, MiddleRight, BottomLeft, BottomCenter, BottomRight }
    public enum ImageAlignToText { None, LeftTop, LeftCenter, LeftBottom, RightTop, RightCenter, RightBottom, TopLeft, TopCenter, TopRight, BottomLeft, BottomCenter, BottomRight }
    public enum LabelAutoSizeMode { Default, None, Horizontal, Vertical }
    public enum SplitPanelVisibility { Both, Panel1, Panel2 }
    public enum SplitFixedPanel { None, Panel1, Panel2 }
    public enum SplitCollapsePanel { None, Panel1, Panel2 }

    internal static class Conv
    {
        public static ContentAlignment Align(ImageLocation l) => l == ImageLocation.Default ? ContentAlignment.MiddleLeft : (ContentAlignment)(1 << (((int)l - 1) / 3 * 4 + ((int)l - 1) % 3));
        public static TextImageRelation Relation(ImageAlignToText a) =>
            a == ImageAlignToText.None ? TextImageRelation.Overlay : a <= ImageAlignToText.LeftBottom ? TextImageRelation.ImageBeforeText :
            a <= ImageAlignToText.RightBottom ? TextImageRelation.TextBeforeImage : a <= ImageAlignToText.TopRight ? TextImageRelation.ImageAboveText : TextImageRelation.TextAboveImage;
    }

    /// <summary>Image settings of a button or label; images are put on the owning WinForms control.</summary>
    public class ImageOptionsBase
    {
        internal Action Apply = () => { };
        Image image; ImageLocation location; ImageAlignToText toText;
        public Image Image { get => image; set { image = value; Apply(); } }
        public SvgImage SvgImage { get; set; }
        public Size SvgImageSize { get; set; }
        public ImageLocation Location { get => location; set { location = value; Apply(); } }
        public ImageAlignToText ImageToTextAlignment { get => toText; set { toText = value; Apply(); } }
        public ContentAlignment Alignment { get; set; } = ContentAlignment.MiddleCenter;
    }
    public class SimpleButtonImageOptions : ImageOptionsBase { }
    public class LabelControlImageOptions : ImageOptionsBase { }

    /// <summary>Base of the editors: a WinForms Control hosting the WinForms control that does the editing.</summary>
    public class BaseControl : Control, ISupportInitialize
    {
        string tip;
        public string ToolTip { get => tip; set { tip = value; Tips.Set(this, value); foreach (Control c in Controls) Tips.Set(c, value); } }
        /// <summary>
        /// SuperTip and MenuManager are only stored in this stub, so no super tip or editor menu
        /// appears, as they would with DevExpress.
        /// </summary>
        public SuperToolTip SuperTip { get; set; }
        public Utils.Menu.IDXMenuManager MenuManager { get; set; }
        public virtual void BeginInit() { }
        public virtual void EndInit() { }
    }

    [DefaultEvent("EditValueChanged")]
    public class BaseEdit : BaseControl
    {
        protected readonly RepositoryItem properties;
        protected readonly Control Inner;
        object editValue;
        bool syncing;

        public BaseEdit()
        {
            properties = CreateRepositoryItem();
            Inner = CreateInner();
            Inner.Dock = DockStyle.Fill;
            Controls.Add(Inner);
            Inner.KeyDown += (s, e) => OnKeyDown(e);
            Inner.KeyUp += (s, e) => OnKeyUp(e);
            Inner.KeyPress += (s, e) => OnKeyPress(e);
            Inner.Click += (s, e) => OnClick(e);
            Inner.DoubleClick += (s, e) => OnDoubleClick(e);
            Inner.TextChanged += (s, e) => OnTextChanged(e);
            Inner.HandleCreated += (s, e) => Inner.Height = ClientSize.Height; // Mono puts a docked box back to its first height here
            properties.PropertiesChanged += (s, e) => ApplyProperties();
            base.TabStop = false;
            Size = new Size(100, 20);
        }
        protected virtual RepositoryItem CreateRepositoryItem() => new RepositoryItem();
        protected virtual Control CreateInner() => new TextBox();
        public RepositoryItem Properties => properties;
        public event EventHandler EditValueChanged;
        public override string Text { get => Inner.Text; set => Inner.Text = value; }
        /// <summary>The inner control takes the tab stop, so Shift+Tab does not land on the host and bounce back.</summary>
        public new bool TabStop { get => Inner.TabStop; set => Inner.TabStop = value; }

        public object EditValue
        {
            get => editValue;
            set
            {
                if (Equals(editValue, value)) return;
                editValue = value;
                syncing = true;
                try { ShowValue(value); } finally { syncing = false; }
                OnEditValueChanged();
            }
        }
        /// <summary>Puts a value set by code into the inner control.</summary>
        protected virtual void ShowValue(object value) => Inner.Text = Convert.ToString(value);
        /// <summary>Takes a value the user entered in the inner control.</summary>
        protected void ValueFromInner(object value)
        {
            if (syncing || Equals(editValue, value)) return;
            editValue = value;
            OnEditValueChanged();
        }
        protected virtual void OnEditValueChanged()
        {
            EditValueChanged?.Invoke(this, EventArgs.Empty);
            properties.RaiseEditValueChanged(this);
        }
        protected virtual void ApplyProperties() => properties.Appearance.ApplyTo(Inner);
        protected override void OnGotFocus(EventArgs e) { base.OnGotFocus(e); Inner.Focus(); }
        public override bool Focused => base.Focused || Inner.ContainsFocus;
    }

    public class TextEdit : BaseEdit
    {
        public TextEdit() { Box.TextChanged += (s, e) => ValueFromInner(Box.Text); }
        protected TextBox Box => (TextBox)Inner;
        protected override RepositoryItem CreateRepositoryItem() => new RepositoryItemTextEdit();
        public new RepositoryItemTextEdit Properties => (RepositoryItemTextEdit)properties;
        protected override void ApplyProperties()
        {
            base.ApplyProperties();
            Box.ReadOnly = Properties.ReadOnly;
            Box.PasswordChar = Properties.PasswordChar;
            // MaxLength 0 (the default) becomes the TextBox limit of 32767 characters in this
            // stub, while a DevExpress TextEdit with MaxLength 0 takes text of any length.
            Box.MaxLength = Properties.MaxLength > 0 ? Properties.MaxLength : 32767;
        }
        public void SelectAll() => Box.SelectAll();
        public string SelectedText { get => Box.SelectedText; set => Box.SelectedText = value; }
    }

    public class MemoEdit : TextEdit
    {
        protected override Control CreateInner() => new TextBox { AutoSize = false, Multiline = true, ScrollBars = ScrollBars.Vertical, AcceptsReturn = true };
        protected override RepositoryItem CreateRepositoryItem() => new RepositoryItemMemoEdit();
        public new RepositoryItemMemoEdit Properties => (RepositoryItemMemoEdit)properties;
    }

    /// <summary>A text box with the buttons of Properties.Buttons on its right.</summary>
    public class ButtonEdit : TextEdit
    {
        readonly FlowLayoutPanel buttons = new FlowLayoutPanel { Dock = DockStyle.Right, AutoSize = true, WrapContents = false, Margin = Padding.Empty };
        public ButtonEdit() { Controls.Add(buttons); BuildButtons(); }
        protected override RepositoryItem CreateRepositoryItem() => new RepositoryItemButtonEdit();
        public new RepositoryItemButtonEdit Properties => (RepositoryItemButtonEdit)properties;
        public event ButtonPressedEventHandler ButtonClick;
        protected override void ApplyProperties() { base.ApplyProperties(); BuildButtons(); }
        void BuildButtons()
        {
            if (buttons == null) return;
            buttons.Controls.Clear();
            for (int i = 0; i < Properties.Buttons.Count; i++)
            {
                var eb = Properties.Buttons[i];
                eb.Index = i;
                if (!eb.Visible) continue;
                // Buttons in this stub are bordered Labels showing the caption or a text glyph, so
                // a Search button reads "Search" where DevExpress draws an icon.
                // ImageOptions.SvgImage and Location are not drawn.
                var b = new Label { Text = eb.ImageOptions.Image == null ? eb.Glyph : "", Image = eb.ImageOptions.Image, Enabled = eb.Enabled, Margin = Padding.Empty, BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle, TextAlign = ContentAlignment.MiddleCenter, Height = Height, Width = eb.Width > 0 ? eb.Width : 24 };
                b.Click += (s, e) => { var a = new ButtonPressedEventArgs(eb); ButtonClick?.Invoke(this, a); Properties.RaiseButtonClick(this, a); };
                buttons.Controls.Add(b);
            }
        }
        public void PerformClick(EditorButton button) => ButtonClick?.Invoke(this, new ButtonPressedEventArgs(button));
    }

    /// <summary>A WinForms ComboBox filled from Properties.Items.</summary>
    public class ComboBoxEdit : BaseEdit
    {
        public ComboBoxEdit()
        {
            Properties.Items.Changed += (s, e) => FillItems();
            Combo.SelectedIndexChanged += (s, e) =>
            {
                if (Combo.SelectedIndex >= 0) ValueFromInner(Combo.SelectedItem);
                SelectedIndexChanged?.Invoke(this, EventArgs.Empty);
                Properties.RaiseSelectedIndexChanged(this);
            };
            Combo.TextChanged += (s, e) => { if (Combo.SelectedIndex < 0) ValueFromInner(Combo.Text); };
        }
        protected ComboBox Combo => (ComboBox)Inner;
        protected override Control CreateInner() => new ComboBox();
        protected override RepositoryItem CreateRepositoryItem() => new RepositoryItemComboBox();
        public new RepositoryItemComboBox Properties => (RepositoryItemComboBox)properties;
        public event EventHandler SelectedIndexChanged;
        public int SelectedIndex { get => Combo.SelectedIndex; set => Combo.SelectedIndex = value; }
        public object SelectedItem { get => Combo.SelectedItem; set => Combo.SelectedItem = value; }
        /// <summary>A text other than the selected item's leaves no item selected (Mono keeps the selection under a new text).</summary>
        public override string Text
        {
            get => base.Text;
            set { if (Combo.SelectedIndex >= 0 && value != Convert.ToString(Combo.SelectedItem)) Combo.SelectedIndex = -1; base.Text = value; }
        }
        void FillItems()
        {
            var v = EditValue;
            Combo.BeginUpdate();
            Combo.Items.Clear();
            Combo.Items.AddRange(Properties.Items.ToArray());
            Combo.EndUpdate();
            ShowValue(v);
        }
        protected override void ShowValue(object value)
        {
            int i = value == null ? -1 : Properties.Items.IndexOf(value);
            if (i < 0 && value != null) i = Properties.Items.ToList().FindIndex(o => Convert.ToString(o) == Convert.ToString(value));
            Combo.SelectedIndex = i;
            if (i < 0) Combo.Text = Convert.ToString(value);
        }
        protected override void ApplyProperties()
        {
            base.ApplyProperties();
            Combo.Enabled = !Properties.ReadOnly;
        }
    }

    /// <summary>
    /// In this stub, CheckedComboBoxEdit is a ButtonEdit with no items, no buttons unless some are
    /// added, and no drop-down of check boxes, unlike the DevExpress editor.
    /// </summary>
    public class CheckedComboBoxEdit : ButtonEdit
    {
        protected override RepositoryItem CreateRepositoryItem() => new RepositoryItemCheckedComboBoxEdit();
        public new RepositoryItemCheckedComboBoxEdit Properties => (RepositoryItemCheckedComboBoxEdit)properties;
    }

    /// <summary>A DateTimePicker; EditValue is a DateTime or null (then the box shows blank).</summary>
    public class DateEdit : BaseEdit
    {
        public DateEdit() { Picker.ValueChanged += (s, e) => { if (!syncing) { Picker.Format = DateTimePickerFormat.Short; ValueFromInner(Picker.Value.Date); } }; }
        bool syncing;
        protected DateTimePicker Picker => (DateTimePicker)Inner;
        protected override Control CreateInner() => new DateTimePicker { Format = DateTimePickerFormat.Custom, CustomFormat = " " };
        protected override RepositoryItem CreateRepositoryItem() => new RepositoryItemDateEdit();
        public new RepositoryItemDateEdit Properties => (RepositoryItemDateEdit)properties;
        public DateTime DateTime { get => EditValue is DateTime d ? d : DateTime.MinValue; set => EditValue = value; }
        protected override void ShowValue(object value)
        {
            syncing = true;
            if (value is DateTime d && d >= Picker.MinDate && d <= Picker.MaxDate) { Picker.Value = d; Picker.Format = DateTimePickerFormat.Short; }
            else { Picker.Format = DateTimePickerFormat.Custom; Picker.CustomFormat = " "; }
            syncing = false;
        }
        protected override void ApplyProperties() { base.ApplyProperties(); Picker.Enabled = !Properties.ReadOnly; }
    }

    /// <summary>A CheckBox whose caption is Properties.Caption.</summary>
    public class CheckEdit : BaseEdit
    {
        public CheckEdit()
        {
            Box.CheckedChanged += (s, e) => { ValueFromInner(Box.Checked); CheckedChanged?.Invoke(this, EventArgs.Empty); };
            EditValue = false;
        }
        CheckBox Box => (CheckBox)Inner;
        protected override Control CreateInner() => new CheckBox();
        protected override RepositoryItem CreateRepositoryItem() => new RepositoryItemCheckEdit();
        public new RepositoryItemCheckEdit Properties => (RepositoryItemCheckEdit)properties;
        public event EventHandler CheckedChanged;
        public bool Checked { get => Box.Checked; set => EditValue = value; }
        public override string Text { get => Properties.Caption; set => Properties.Caption = value; }
        protected override void ShowValue(object value)
        {
            bool b = false;
            try { b = value != null && !(value is DBNull) && Convert.ToBoolean(value); } catch (FormatException) { }
            Box.Checked = b;
        }
        protected override void ApplyProperties() { base.ApplyProperties(); Box.Text = Properties.Caption; Box.AutoCheck = !Properties.ReadOnly; }
    }

    /// <summary>A drop-down list of the rows of Properties.DataSource; EditValue is the ValueMember of the chosen row.</summary>
    public class SearchLookUpEdit : BaseEdit
    {
        /// <summary>
        /// The rows go into a plain drop-down list with no search box and no grid, and PopupView is
        /// not used. The DevExpress SearchLookUpEdit's popup grid filters its rows as text is
        /// typed.
        /// </summary>
        readonly List<object> rows = new List<object>();
        public SearchLookUpEdit() { Combo.SelectedIndexChanged += (s, e) => ValueFromInner(Combo.SelectedIndex < 0 ? null : Field(rows[Combo.SelectedIndex], Properties.ValueMember)); }
        ComboBox Combo => (ComboBox)Inner;
        protected override Control CreateInner() => new ComboBox { DropDownStyle = ComboBoxStyle.DropDownList };
        protected override RepositoryItem CreateRepositoryItem() => new RepositoryItemSearchLookUpEdit();
        public new RepositoryItemSearchLookUpEdit Properties => (RepositoryItemSearchLookUpEdit)properties;
        static object Field(object row, string member) =>
            string.IsNullOrEmpty(member) ? row : row is DataRowView v ? v[member] : row is DataRow r ? r[member] : TypeDescriptor.GetProperties(row)[member]?.GetValue(row);
        protected override void ApplyProperties()
        {
            base.ApplyProperties();
            Combo.Enabled = !Properties.ReadOnly;
            var src = Properties.DataSource is DataTable t ? t.DefaultView : Properties.DataSource as System.Collections.IEnumerable;
            rows.Clear();
            if (src != null) foreach (var r in src) rows.Add(r);
            Combo.Items.Clear();
            Combo.Items.AddRange(rows.Select(r => (object)Convert.ToString(Field(r, Properties.DisplayMember))).ToArray());
            ShowValue(EditValue);
        }
        protected override void ShowValue(object value) => Combo.SelectedIndex = value == null || value is DBNull ? -1 : rows.FindIndex(r => Equals(Field(r, Properties.ValueMember), value));
        public object GetSelectedDataRow() => Combo.SelectedIndex < 0 ? null : rows[Combo.SelectedIndex];
    }

    /// <summary>A row of radio buttons made from Properties.Items; EditValue is the chosen item's Value.</summary>
    public class RadioGroup : BaseEdit
    {
        int selected = -1, forced = -1;
        public RadioGroup() { }
        protected override Control CreateInner() => new TableLayoutPanel();
        protected override RepositoryItem CreateRepositoryItem() => new RepositoryItemRadioGroup();
        public new RepositoryItemRadioGroup Properties => (RepositoryItemRadioGroup)properties;
        public event EventHandler SelectedIndexChanged;
        public int SelectedIndex
        {
            get => selected;
            set
            {
                // Items may share a value (all Nothing): the index chosen is kept, not the first item of that value.
                forced = value >= 0 && value < Properties.Items.Count ? value : -1;
                EditValue = forced >= 0 ? Properties.Items[forced].Value : null;
                SetIndex(forced);
                forced = -1;
            }
        }
        protected override void ShowValue(object value)
        {
            int i = forced >= 0 ? forced : Properties.Items.ToList().FindIndex(it => Equals(it.Value, value));
            SetIndex(i);
        }
        void SetIndex(int i)
        {
            if (i < Inner.Controls.Count && i >= 0) ((RadioButton)Inner.Controls[i]).Checked = true;
            else foreach (RadioButton r in Inner.Controls) r.Checked = false;
            if (selected == i) return;
            selected = i;
            SelectedIndexChanged?.Invoke(this, EventArgs.Empty);
        }
        protected override void ApplyProperties()
        {
            base.ApplyProperties();
            var t = (TableLayoutPanel)Inner;
            t.SuspendLayout();
            t.Controls.Clear();
            selected = Properties.Items.ToList().FindIndex(it => Equals(it.Value, EditValue));
            int n = Properties.Items.Count, cols = Properties.Columns > 0 ? Properties.Columns : Math.Max(1, n);
            t.ColumnCount = cols;
            t.ColumnStyles.Clear();
            for (int c = 0; c < cols; c++) t.ColumnStyles.Add(new ColumnStyle(SizeType.Percent, 100f / cols));
            for (int i = 0; i < n; i++)
            {
                var it = Properties.Items[i]; int k = i;
                var r = new RadioButton { Text = it.Description, Enabled = it.Enabled && !Properties.ReadOnly, Checked = i == selected, AutoSize = true };
                r.CheckedChanged += (s, e) => { if (r.Checked && selected != k) { forced = k; ValueFromInner(it.Value); SetIndex(k); forced = -1; } };
                t.Controls.Add(r);
            }
            t.ResumeLayout();
        }
    }

    public class ProgressBarControl : BaseEdit
    {
        ProgressBar Bar => (ProgressBar)Inner;
        protected override Control CreateInner() => new ProgressBar();
        protected override RepositoryItem CreateRepositoryItem() => new RepositoryItemProgressBar();
        public new RepositoryItemProgressBar Properties => (RepositoryItemProgressBar)properties;
        public int Position { get => Bar.Value; set => EditValue = value; }
        protected override void ShowValue(object value)
        {
            int v = 0;
            try { v = value == null || value is DBNull ? 0 : Convert.ToInt32(value); } catch (FormatException) { }
            Bar.Value = Math.Max(Bar.Minimum, Math.Min(Bar.Maximum, v));
        }
        protected override void ApplyProperties() { base.ApplyProperties(); Bar.Minimum = Properties.Minimum; Bar.Maximum = Properties.Maximum; }
    }

    public class ListBoxControl : ListBox, ISupportInitialize
    {
        public ListBoxControl() { IntegralHeight = false; Appearance.Changed += (s, e) => Appearance.ApplyTo(this); }
        public AppearanceObject Appearance { get; } = new AppearanceObject();
        public bool ItemAutoHeight { get; set; }
        public void BeginInit() { }
        public void EndInit() { }
    }

    /// <summary>A WinForms Label; Appearance, AutoSizeMode and ImageOptions map onto it.</summary>
    public class LabelControl : Label
    {
        LabelAutoSizeMode mode;
        public LabelControl()
        {
            AutoSize = true;
            Appearance.Changed += (s, e) => Appearance.ApplyTo(this);
            ImageOptions.Apply = () => { Image = ImageOptions.Image; ImageAlign = ImageOptions.Alignment; };
        }
        public AppearanceObject Appearance { get; } = new AppearanceObject();
        public LabelControlImageOptions ImageOptions { get; } = new LabelControlImageOptions();
        /// <summary>
        /// ImageAlignToText is only stored in this stub, so the image is placed by
        /// ImageOptions.Alignment and may overlap the text. DevExpress's LabelControl sets the
        /// image beside the text by this value.
        /// </summary>
        public ImageAlignToText ImageAlignToText { get; set; }
        /// <summary>
        /// Vertical turns AutoSize off in this stub, so the label keeps its size and doesn't grow
        /// to fit wrapped text, as the DevExpress Vertical mode does.
        /// </summary>
        public LabelAutoSizeMode AutoSizeMode { get => mode; set { mode = value; AutoSize = value == LabelAutoSizeMode.Default || value == LabelAutoSizeMode.Horizontal; } }
        string tip;
        public string ToolTip { get => tip; set { tip = value; Tips.Set(this, value); } }
        public SuperToolTip SuperTip { get; set; }
    }

    /// <summary>A WinForms Button; Appearance and ImageOptions map onto it.</summary>
    public class SimpleButton : Button
    {
        public SimpleButton()
        {
            Appearance.Changed += (s, e) => Appearance.ApplyTo(this);
            ImageOptions.Apply = () =>
            {
                if (ImageOptions.Image != null) Image = ImageOptions.Image;
                ImageAlign = Conv.Align(ImageOptions.Location);
                TextImageRelation = Image == null ? TextImageRelation.Overlay : ImageOptions.ImageToTextAlignment != ImageAlignToText.None ? Conv.Relation(ImageOptions.ImageToTextAlignment) : TextImageRelation.ImageBeforeText;
            };
        }
        public AppearanceObject Appearance { get; } = new AppearanceObject();
        public AppearanceObject AppearancePressed { get; } = new AppearanceObject();
        public SimpleButtonImageOptions ImageOptions { get; } = new SimpleButtonImageOptions();
        /// <summary>
        /// PaintStyle and ButtonStyle are only stored in this stub, so a Light button still draws
        /// its border, unlike DevExpress, which shows the Light border only on hover.
        /// </summary>
        public PaintStyles PaintStyle { get; set; }
        public BorderStyles ButtonStyle { get; set; }
        string tip;
        public string ToolTip { get => tip; set { tip = value; Tips.Set(this, value); } }
        SuperToolTip superTip;
        public SuperToolTip SuperTip { get => superTip; set { superTip = value; Tips.Set(this, value?.ToString()); } }
    }

    /// <summary>A button that stays pressed; buttons of one GroupIndex (0 or more) behave as radio buttons.</summary>
    public class CheckButton : SimpleButton
    {
        bool isChecked; Color normalBack = Color.Empty;
        public event EventHandler CheckedChanged;
        public int GroupIndex { get; set; } = -1;
        public bool Checked
        {
            get => isChecked;
            set
            {
                if (isChecked == value) return;
                isChecked = value;
                if (value)
                {
                    normalBack = BackColor;
                    if (AppearancePressed.Options.UseBackColor) BackColor = AppearancePressed.BackColor;
                    if (GroupIndex >= 0 && Parent != null)
                        foreach (var o in Parent.Controls.OfType<CheckButton>()) if (o != this && o.GroupIndex == GroupIndex) o.Checked = false;
                }
                else if (AppearancePressed.Options.UseBackColor) BackColor = normalBack;
                FlatStyle = value ? FlatStyle.Flat : FlatStyle.Standard;
                CheckedChanged?.Invoke(this, EventArgs.Empty);
            }
        }
        protected override void OnClick(EventArgs e)
        {
            Checked = GroupIndex < 0 || !Checked;
            base.OnClick(e);
        }
    }

    public class PanelControl : Panel, ISupportInitialize
    {
        BorderStyles border;
        public PanelControl() { base.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle; Appearance.Changed += (s, e) => Appearance.ApplyTo(this); }
        public AppearanceObject Appearance { get; } = new AppearanceObject();
        public new BorderStyles BorderStyle
        {
            get => border;
            set { border = value; base.BorderStyle = value == BorderStyles.NoBorder ? System.Windows.Forms.BorderStyle.None : value == BorderStyles.Style3D ? System.Windows.Forms.BorderStyle.Fixed3D : System.Windows.Forms.BorderStyle.FixedSingle; }
        }
        public void BeginInit() { }
        public void EndInit() { }
    }

    public class GroupControl : GroupBox, ISupportInitialize
    {
        /// <summary>
        /// Only AppearanceCaption is hooked up in this stub, and it is applied to the whole
        /// GroupBox rather than just its caption as in DevExpress. Appearance changes nothing.
        /// </summary>
        public GroupControl() { AppearanceCaption.Changed += (s, e) => AppearanceCaption.ApplyTo(this); }
        public AppearanceObject Appearance { get; } = new AppearanceObject();
        public AppearanceObject AppearanceCaption { get; } = new AppearanceObject();
        public void BeginInit() { }
        public void EndInit() { }
    }

    public class SplitGroupPanel : Panel, ISupportInitialize
    {
        public int MinSize { get; set; }
        public void BeginInit() { }
        public void EndInit() { }
    }

    public class SplitGroupPanelCollapsedEventArgs : EventArgs
    {
        public SplitGroupPanelCollapsedEventArgs(bool collapsed) { Collapsed = collapsed; }
        public bool Collapsed { get; }
    }
    public delegate void SplitGroupPanelCollapsedEventHandler(object sender, SplitGroupPanelCollapsedEventArgs e);

    /// <summary>Two panels with a WinForms Splitter between them; the fixed panel is docked, the other fills.</summary>
    public class SplitContainerControl : Control, ISupportInitialize
    {
        readonly Splitter splitter = new Splitter();
        bool horizontal = true, collapsed;
        int position = 100;
        SplitFixedPanel fixedPanel = SplitFixedPanel.Panel1;
        SplitPanelVisibility visibility;
        SplitCollapsePanel collapsePanel;
        public SplitContainerControl() { Arrange(); splitter.SplitterMoved += (s, e) => position = SplitterPosition; }
        public SplitGroupPanel Panel1 { get; } = new SplitGroupPanel();
        public SplitGroupPanel Panel2 { get; } = new SplitGroupPanel();
        public event SplitGroupPanelCollapsedEventHandler SplitGroupPanelCollapsed;
        public bool Horizontal { get => horizontal; set { horizontal = value; Arrange(); } }
        public SplitFixedPanel FixedPanel { get => fixedPanel; set { fixedPanel = value; Arrange(); } }
        public SplitPanelVisibility PanelVisibility { get => visibility; set { visibility = value; Arrange(); } }
        public SplitCollapsePanel CollapsePanel { get => collapsePanel; set { collapsePanel = value; Arrange(); } }
        public bool Collapsed
        {
            get => collapsed;
            set { if (collapsed == value) return; collapsed = value; Arrange(); SplitGroupPanelCollapsed?.Invoke(this, new SplitGroupPanelCollapsedEventArgs(value)); }
        }
        SplitGroupPanel Fixed => fixedPanel == SplitFixedPanel.Panel2 ? Panel2 : Panel1;
        public int SplitterPosition
        {
            get => horizontal ? Fixed.Width : Fixed.Height;
            set { position = value; Arrange(); }
        }
        void Arrange()
        {
            var fix = Fixed; var other = fix == Panel1 ? Panel2 : Panel1;
            bool second = fix == Panel2;
            // What is shown is worked out here: Visible reads false for every panel until the form shows.
            bool show1 = visibility != SplitPanelVisibility.Panel2 && !(collapsed && collapsePanel == SplitCollapsePanel.Panel1);
            bool show2 = visibility != SplitPanelVisibility.Panel1 && !(collapsed && collapsePanel == SplitCollapsePanel.Panel2);
            Panel1.Visible = show1;
            Panel2.Visible = show2;
            splitter.Visible = show1 && show2;
            var side = horizontal ? (second ? DockStyle.Right : DockStyle.Left) : (second ? DockStyle.Bottom : DockStyle.Top);
            fix.Dock = (second ? show1 : show2) ? side : DockStyle.Fill;
            splitter.Dock = side;
            other.Dock = DockStyle.Fill;
            if (horizontal) fix.Width = position; else fix.Height = position;
            splitter.MinExtra = Math.Max(0, other.MinSize); splitter.MinSize = Math.Max(0, fix.MinSize);
            SuspendLayout();
            Controls.Clear();
            Controls.AddRange(new Control[] { other, splitter, fix });
            ResumeLayout();
        }
        public void BeginInit() { }
        public void EndInit() { }
    }

    /// <summary>The form of the suite: a WinForms Form.</summary>
    public class XtraForm : Form
    {
        public AppearanceObject Appearance { get; } = new AppearanceObject();
        /// <summary>
        /// CloseBox is only stored in this stub, so the close button stays when it is false, unlike
        /// DevExpress's XtraForm, which hides it.
        /// </summary>
        public bool CloseBox { get; set; } = true;
        public XtraForm() { Appearance.Changed += (s, e) => Appearance.ApplyTo(this); }
    }

    /// <summary>Message box of the suite: shown through the WinForms MessageBox.</summary>
    public static class XtraMessageBox
    {
        public static DialogResult Show(string text) => MessageBox.Show(text);
        public static DialogResult Show(string text, string caption) => MessageBox.Show(text, caption);
        public static DialogResult Show(string text, string caption, MessageBoxButtons buttons) => MessageBox.Show(text, caption, buttons);
        public static DialogResult Show(string text, string caption, MessageBoxButtons buttons, MessageBoxIcon icon) => MessageBox.Show(text, caption, buttons, icon);
        public static DialogResult Show(string text, string caption, MessageBoxButtons buttons, MessageBoxIcon icon, MessageBoxDefaultButton def) => MessageBox.Show(text, caption, buttons, icon, def);
        public static DialogResult Show(IWin32Window owner, string text) => MessageBox.Show(owner, text);
        public static DialogResult Show(IWin32Window owner, string text, string caption) => MessageBox.Show(owner, text, caption);
        public static DialogResult Show(IWin32Window owner, string text, string caption, MessageBoxButtons buttons) => MessageBox.Show(owner, text, caption, buttons);
        public static DialogResult Show(IWin32Window owner, string text, string caption, MessageBoxButtons buttons, MessageBoxIcon icon) => MessageBox.Show(owner, text, caption, buttons, icon);
    }
}

// Stands in for the DevExpress WinForms controls (not served by any registry): DevExpress.Utils and its
// sub-namespaces, Skins and UserSkins, as far as the project's files use them.
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.IO;
using System.Windows.Forms;

namespace DevExpress.Utils
{
    public enum DefaultBoolean { True, False, Default }
    public enum HorzAlignment { Default, Near, Center, Far }
    public enum VertAlignment { Default, Top, Center, Bottom }
    public enum WordWrap { Default, Wrap, NoWrap }
    public enum ToolTipAnchor { Default, Object, Cursor }
    public enum GroupStyle { Default, Inherited, Light, Title, Card }

    public class TextOptions
    {
        readonly AppearanceObject owner;
        HorzAlignment h; VertAlignment v; WordWrap w;
        public TextOptions(AppearanceObject owner) { this.owner = owner; }
        public HorzAlignment HAlignment { get => h; set { h = value; owner?.OnChanged(); } }
        public VertAlignment VAlignment { get => v; set { v = value; owner?.OnChanged(); } }
        public WordWrap WordWrap { get => w; set { w = value; owner?.OnChanged(); } }
        public ContentAlignment ToContentAlignment()
        {
            int col = h == HorzAlignment.Center ? 1 : h == HorzAlignment.Far ? 2 : 0;
            int row = v == VertAlignment.Top ? 0 : v == VertAlignment.Bottom ? 2 : 1;
            return (ContentAlignment)(1 << (row * 4 + col));
        }
        public HorizontalAlignment ToHorizontalAlignment() => h == HorzAlignment.Center ? HorizontalAlignment.Center : h == HorzAlignment.Far ? HorizontalAlignment.Right : HorizontalAlignment.Left;
    }

    public class AppearanceOptions
    {
        readonly AppearanceObject owner;
        bool font, fore, back, text, border;
        public AppearanceOptions(AppearanceObject owner) { this.owner = owner; }
        public bool UseFont { get => font; set { font = value; owner?.OnChanged(); } }
        public bool UseForeColor { get => fore; set { fore = value; owner?.OnChanged(); } }
        public bool UseBackColor { get => back; set { back = value; owner?.OnChanged(); } }
        public bool UseTextOptions { get => text; set { text = value; owner?.OnChanged(); } }
        public bool UseBorderColor { get => border; set { border = value; owner?.OnChanged(); } }
    }

    /// <summary>Colours, font and text options; the owning control applies them when they change.</summary>
    public class AppearanceObject
    {
        Font font; Color fore = Color.Empty, back = Color.Empty, border = Color.Empty;
        public AppearanceObject() { Options = new AppearanceOptions(this); TextOptions = new TextOptions(this); }
        public event EventHandler Changed;
        internal void OnChanged() => Changed?.Invoke(this, EventArgs.Empty);
        public AppearanceOptions Options { get; }
        public TextOptions TextOptions { get; }
        public Font Font { get => font; set { font = value; Options.UseFont = value != null; } }
        public Color ForeColor { get => fore; set { fore = value; Options.UseForeColor = !value.IsEmpty; } }
        public Color BackColor { get => back; set { back = value; Options.UseBackColor = !value.IsEmpty; } }
        public Color BorderColor { get => border; set { border = value; Options.UseBorderColor = !value.IsEmpty; } }

        /// <summary>Puts the used colours, font and alignment on a WinForms control.</summary>
        public void ApplyTo(Control c)
        {
            if (Options.UseFont && font != null) c.Font = font;
            if (Options.UseForeColor) c.ForeColor = fore;
            if (Options.UseBackColor) c.BackColor = back;
            if (Options.UseTextOptions)
            {
                if (c is Label l) l.TextAlign = TextOptions.ToContentAlignment();
                else if (c is ButtonBase b) b.TextAlign = TextOptions.ToContentAlignment();
                else if (c is TextBox t) t.TextAlign = TextOptions.ToHorizontalAlignment();
            }
        }
        public void ApplyTo(ToolStripItem i)
        {
            if (Options.UseFont && font != null) i.Font = font;
            if (Options.UseForeColor) i.ForeColor = fore;
            if (Options.UseBackColor) i.BackColor = back;
        }
    }

    public class SerializableAppearanceObject : AppearanceObject { }

    /// <summary>Base of the options that say what a control's saved layout holds.</summary>
    public class OptionsLayoutBase
    {
        public string LayoutVersion { get; set; } = "";
    }

    /// <summary>Types that report layouts may bring in on loading: the report layouts here hold no serialized objects, so nothing is refused.</summary>
    public static class DeserializationSettings
    {
        /// <summary>
        /// The type argument is ignored here, whereas DevExpress adds it to the types that its safe
        /// deserialization accepts.
        /// </summary>
        public static void RegisterTrustedClass(Type type) { }
    }

    public class KeyShortcut
    {
        public KeyShortcut(Keys key) { Key = key; }
        public Keys Key { get; }
    }

    public class ToolTipItem { public string Text { get; set; } }

    public class SuperToolTip
    {
        public List<ToolTipItem> Items { get; } = new List<ToolTipItem>();
        public override string ToString() => string.Join(Environment.NewLine, Items.ConvertAll(i => i.Text));
    }
}

namespace DevExpress.Utils.Svg
{
    /// <summary>An SVG picture; kept as its source text (the stand-in draws no SVG).</summary>
    [Serializable]
    public class SvgImage
    {
        public SvgImage() { }
        public SvgImage(Stream stream) { using (var r = new StreamReader(stream)) Source = r.ReadToEnd(); }
        public string Source { get; set; }
        public static SvgImage FromFile(string path) { using (var s = File.OpenRead(path)) return new SvgImage(s); }
    }
}

namespace DevExpress.Utils.VisualEffects
{
    /// <summary>
    /// An empty component with no adorners, unlike the DevExpress manager, which draws badges,
    /// guides and other adorner elements over its target controls.
    /// </summary>
    public class AdornerUIManager : Component { }
}

namespace DevExpress.Skins
{
    /// <summary>
    /// EnableFormSkins does nothing in this stub, whereas in DevExpress it turns on skinning of
    /// form title bars and borders.
    /// </summary>
    public static class SkinManager { public static void EnableFormSkins() { } }
}

namespace DevExpress.UserSkins
{
    /// <summary>
    /// Register does nothing here, whereas in DevExpress it adds the bonus skins to the skin
    /// manager so they can be picked by name.
    /// </summary>
    public static class BonusSkins { public static void Register() { } }
}

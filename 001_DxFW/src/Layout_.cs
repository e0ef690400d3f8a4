/*
 * Builds DevExpress layout items whose controls are named by a caller-given code, and empties
 * groups or whole layouts while disposing their controls. The nested Json class shows a parsed
 * JSON tree as nested groups and text editors. It keeps the parsed root per layout control in a
 * weak table and stores a JsonLeaf in each editor's Tag. LayoutToJsonConverter then writes the
 * editors' text back into that same tree and serializes it. GetJsonFromLayout therefore returns
 * null for a layout that GenerateControlsAsync has not filled.
 */
using System.Collections.Generic;
using System.Globalization;
using System.Linq;
using System.Runtime.CompilerServices;
using System.Text.Json;
using System.Text.Json.Nodes;
using System.Threading.Tasks;
using System.Windows.Forms;
using DevExpress.Utils;
using DevExpress.XtraEditors;
using DevExpress.XtraLayout;

namespace DxFW
{
    /// <summary>Builds layout items, each control named by its code, and empties layouts.</summary>
    public static class Layout_
    {
        /// <summary>Takes every item out of the group and disposes their controls.</summary>
        public static void RemoveItems(LayoutControlGroup group)
        {
            // The controls are collected before Clear, while the items can still be reached; Items
            // also walks nested groups, so controls inside subgroups are disposed too.
            var controls = Items(group).OfType<LayoutControlItem>().Select(i => i.Control).ToList();
            group.Clear();
            foreach (var control in controls) control?.Dispose();
        }

        public static void RemoveControls(LayoutControl layoutControl) => RemoveItems(layoutControl.Root);

        public static LayoutControlItem CreateLabel(LayoutControlGroup group, string code, string caption) =>
            Add(group, code, "", new LabelControl { Text = caption });

        public static LayoutControlItem CreateTextBox(LayoutControlGroup group, string code, string caption, string defaultValue) =>
            Add(group, code, caption, new TextEdit { EditValue = defaultValue });

        public static LayoutControlItem CreateComboBox(LayoutControlGroup group, string code, string caption, string[] items, string defaultValue)
        {
            var combo = new ComboBoxEdit();
            combo.Properties.Items.AddRange(items ?? new string[0]);
            combo.EditValue = defaultValue;
            return Add(group, code, caption, combo);
        }

        public static LayoutControlItem CreateRadioBox(LayoutControlGroup group, string code, string caption, string[] items, string defaultValue)
        {
            var radio = new RadioGroup();
            foreach (var item in items ?? new string[0]) radio.Properties.Items.Add(item, item);
            radio.EditValue = defaultValue;
            return Add(group, code, caption, radio);
        }

        public static LayoutControlItem CreateCheckBox(LayoutControlGroup group, string code, string caption, bool checkedValue) =>
            Add(group, code, "", new CheckEdit { Text = caption, Checked = checkedValue });

        /// <summary>A button that stays pressed, showing the default value (or the caption); buttons of one defaultItem group act as options.</summary>
        public static LayoutControlItem CreateCheckButton(LayoutControlGroup group, string code, string caption, string defaultValue, int defaultItem, bool checkedValue) =>
            Add(group, code, caption, new CheckButton { Text = string.IsNullOrEmpty(defaultValue) ? caption : defaultValue, GroupIndex = defaultItem, Checked = checkedValue });

        /// <summary>A group inside the group; checkedValue is whether it starts expanded.</summary>
        public static LayoutControlGroup CreateGroup(LayoutControlGroup group, string code, string caption, GroupStyle groupStyle, bool checkedValue, bool groupBordersVisible)
        {
            var g = group.AddGroup(caption);
            g.Name = code;
            g.GroupStyle = groupStyle;
            g.GroupBordersVisible = groupBordersVisible;
            g.ExpandButtonVisible = true;
            g.Expanded = checkedValue;
            return g;
        }

        private static LayoutControlItem Add(LayoutControlGroup group, string code, string caption, Control control)
        {
            control.Name = code;
            var item = group.AddItem(caption, control);
            // An empty caption hides the item's text; labels and check boxes pass "" because their
            // control shows the caption itself.
            item.TextVisible = caption != "";
            return item;
        }

        /// <summary>
        /// Flattens depth first: each item comes before the items of the group it is, if any.
        /// </summary>
        private static IEnumerable<BaseLayoutItem> Items(LayoutControlGroup group) =>
            group.Items.SelectMany(i => new[] { i }.Concat(i is LayoutControlGroup g ? Items(g) : Enumerable.Empty<BaseLayoutItem>()));

        /// <summary>Where a value of the JSON shown in a layout lives, so that an edit can be written back.</summary>
        private sealed class JsonLeaf
        {
            /// <summary>
            /// Parent is the object or array node that holds the value, so the write-back replaces
            /// it in place.
            /// </summary>
            public JsonNode Parent;
            /// <summary>
            /// Key is used when Parent is an object; array children get "[i]" here only as a
            /// caption.
            /// </summary>
            public string Key;
            /// <summary>
            /// Index is used when Parent is an array and is -1 for object children.
            /// </summary>
            public int Index;
            /// <summary>
            /// Kind is the value's original kind and decides how the edited text is converted back.
            /// </summary>
            public JsonValueKind Kind;
        }

        /// <summary>
        /// Holds the root that every leaf's Parent points into, so the write-back edits this tree.
        /// </summary>
        private static readonly ConditionalWeakTable<LayoutControl, JsonNode> _documents = new ConditionalWeakTable<LayoutControl, JsonNode>();

        public static class Json
        {
            /// <summary>
            /// Shows a JSON document in the layout: a group for each object or array, an editor
            /// for each value, captioned by its key and named by its path (e.g. "Lineas[0].Cantidad").
            /// </summary>
            public static Task<bool> GenerateControlsAsync(string json, LayoutControl layoutControl, bool readOnly)
            {
                // A null json is parsed as "null", giving a null root; the layout is then emptied
                // and false returned.
                var root = JsonNode.Parse(json ?? "null");
                layoutControl.BeginUpdate();
                try
                {
                    RemoveControls(layoutControl);
                    // Removed first because ConditionalWeakTable.Add throws on a key that is
                    // already present.
                    _documents.Remove(layoutControl);
                    // The early return still passes through finally, so EndUpdate runs.
                    if (root == null) return Task.FromResult(false);
                    _documents.Add(layoutControl, root);
                    AddNodes(layoutControl.Root, root, "", readOnly);
                    return Task.FromResult(true);
                }
                finally
                {
                    layoutControl.EndUpdate();
                }
            }

            private static void AddNodes(LayoutControlGroup group, JsonNode node, string path, bool readOnly)
            {
                // Object children join with a dot and array children append the index. For
                // example, path "Lineas" with index 0 gives "Lineas[0]", and its key "Cantidad"
                // gives "Lineas[0].Cantidad".
                var children = node is JsonObject o
                    ? o.Select(p => (Key: p.Key, Index: -1, Value: p.Value, Name: path == "" ? p.Key : path + "." + p.Key))
                    : node.AsArray().Select((v, i) => (Key: $"[{i}]", Index: i, Value: v, Name: path + $"[{i}]"));
                foreach (var c in children.ToList())
                {
                    if (c.Value is JsonObject || c.Value is JsonArray)
                    {
                        var g = group.AddGroup(c.Key);
                        g.Name = c.Name;
                        AddNodes(g, c.Value, c.Name, readOnly);
                        continue;
                    }
                    // A JSON null is shown as empty text and recorded with kind Null.
                    var edit = new TextEdit { EditValue = c.Value?.ToString() ?? "" };
                    edit.Properties.ReadOnly = readOnly;
                    edit.Tag = new JsonLeaf { Parent = node, Key = c.Key, Index = c.Index, Kind = c.Value?.GetValueKind() ?? JsonValueKind.Null };
                    Add(group, c.Name, c.Key, edit);
                }
            }
        }

        public static class LayoutToJsonConverter
        {
            /// <summary>The JSON last shown in the layout, with the values as edited (numbers and true/false kept as such when they still read so).</summary>
            public static string GetJsonFromLayout(LayoutControl layoutControl)
            {
                if (!_documents.TryGetValue(layoutControl, out var root)) return null;
                foreach (var edit in layoutControl.Items.OfType<LayoutControlItem>().Select(i => i.Control).Where(c => c?.Tag is JsonLeaf))
                {
                    var leaf = (JsonLeaf)edit.Tag;
                    var value = Value(edit.Text, leaf.Kind);
                    // Object members are replaced by key and array elements by index.
                    if (leaf.Parent is JsonObject o) o[leaf.Key] = value;
                    else leaf.Parent.AsArray()[leaf.Index] = value;
                }
                return root.ToJsonString();
            }

            private static JsonNode Value(string text, JsonValueKind kind)
            {
                // For example, a number edited to "3" stays the number 3, while "abc" falls
                // through and becomes the string "abc".
                if (kind == JsonValueKind.Number && decimal.TryParse(text, NumberStyles.Number, CultureInfo.InvariantCulture, out var number)) return JsonValue.Create(number);
                // Either boolean kind is accepted, so a value that was true can be edited to
                // "false" and stay a boolean.
                if ((kind == JsonValueKind.True || kind == JsonValueKind.False) && bool.TryParse(text, out var flag)) return JsonValue.Create(flag);
                // Only an untouched empty null stays null; any text typed into it becomes a
                // string.
                if (kind == JsonValueKind.Null && text == "") return null;
                return JsonValue.Create(text);
            }
        }
    }
}

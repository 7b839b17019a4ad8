/*
 * Captions here are separate Label controls, rebuilt by each Arrange next to each control's own
 * bounds, whereas DevExpress paints item captions itself.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;

namespace DevExpress.XtraLayout
{
    // Holds controls at the places their designer gave them; after EndInit each visible captioned
    // item gets its caption label left of (or above) its control, and hidden items hide their control.
    // Editors may name it as their StyleController (its Appearance).
    public class LayoutControl : Panel, ISupportInitialize, DevExpress.XtraEditors.IStyleController
    {
        readonly List<Label> captions = new List<Label>();
        int initCount;
        LayoutControlGroup root;

        public LayoutControl() { Root = new LayoutControlGroup { Name = "Root", GroupBordersVisible = false }; }
        public LayoutControlGroup Root { get { return root; } set { root = value; if (initCount == 0) Arrange(); } }
        public OptionsCustomizationForm OptionsCustomizationForm { get; } = new OptionsCustomizationForm();
        public OptionsItemText OptionsItemText { get; } = new OptionsItemText();
        public OptionsView OptionsView { get; } = new OptionsView();
        public bool AllowCustomization { get; set; } = true;
        public DevExpress.LookAndFeel.UserLookAndFeel LookAndFeel { get; } = new DevExpress.LookAndFeel.UserLookAndFeel(null);
        public DevExpress.Utils.AppearanceObject Appearance { get; } = new DevExpress.Utils.AppearanceObject();

        public void BeginInit() { initCount++; }
        public void EndInit() { if (initCount > 0) initCount--; if (initCount == 0) Arrange(); }
        public void BeginUpdate() { BeginInit(); }
        public void EndUpdate() { EndInit(); }
        /// <summary>
        /// BestFit and Refresh only rebuild the caption labels, while DevExpress BestFit also
        /// resizes items to fit their contents.
        /// </summary>
        public void BestFit() { Arrange(); }
        public void Refresh(bool full) { Arrange(); }

        public static IEnumerable<BaseLayoutItem> AllItems(LayoutControlGroup group)
        {
            foreach (var i in group.Items)
            {
                yield return i;
                var g = i as LayoutControlGroup;
                if (g != null) foreach (var x in AllItems(g)) yield return x;
                var t = i as TabbedControlGroup;
                if (t != null) foreach (var p in t.TabPages.OfType<LayoutControlGroup>()) { yield return p; foreach (var x in AllItems(p)) yield return x; }
            }
        }

        void Arrange()
        {
            foreach (var l in captions) { Controls.Remove(l); l.Dispose(); }
            captions.Clear();
            if (root == null) return;
            foreach (var item in AllItems(root).OfType<LayoutControlItem>())
            {
                item.Changed -= OnItemChanged;
                item.Changed += OnItemChanged;
                if (item.Control == null) continue;
                item.Control.Visible = item.Visible;
                if (!item.TextVisible || string.IsNullOrEmpty(item.Text)) continue;
                var c = item.Control;
                var label = new Label { Text = item.Text, AutoSize = false, Visible = item.Visible, TextAlign = ContentAlignment.MiddleLeft };
                if (item.TextLocation == DevExpress.Utils.Locations.Top)
                    label.Bounds = new Rectangle(c.Left, Math.Max(0, c.Top - 18), c.Width, 16);
                else
                {
                    var w = item.TextSize.Width > 0 ? item.TextSize.Width : TextRenderer.MeasureText(item.Text, Font).Width;
                    label.Bounds = new Rectangle(Math.Max(0, c.Left - w - 6), c.Top, w + 2, Math.Min(c.Height, 22));
                }
                captions.Add(label);
                Controls.Add(label);
            }
            foreach (var t in AllItems(root).OfType<TabbedControlGroup>()) t.ShowPage();
        }

        void OnItemChanged(object sender, EventArgs e) { if (initCount == 0) Arrange(); }
    }
}

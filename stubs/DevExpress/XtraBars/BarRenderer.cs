/*
 * Builds Windows Forms ToolStrip, MenuStrip and StatusStrip items to show bars, menus and ribbon
 * groups; DevExpress itself draws its bars and ribbon with its own painting code rather than
 * hosting them in tool strips.
 */
using System;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using DevExpress.XtraEditors;

namespace DevExpress.XtraBars
{
    // Turns bars, menus and their links into Windows Forms tool strip items that stay in step with
    // the items (caption, image, enabled, visible, checked) and raise ItemClick when used.
    public static class BarRenderer
    {
        public static ToolStrip CreateStrip(Bar bar, BarManager manager)
        {
            ToolStrip strip = bar.IsStatusBar ? new StatusStrip { SizingGrip = false } : bar.IsMainMenu ? new MenuStrip() : new ToolStrip { GripStyle = ToolStripGripStyle.Hidden };
            strip.Text = bar.Text;
            Fill(strip.Items, bar.ItemLinks, !bar.IsMainMenu && !bar.IsStatusBar ? Place.Toolbar : bar.IsMainMenu ? Place.MainMenu : Place.Status);
            return strip;
        }

        public enum Place { Toolbar, MainMenu, Menu, Status, Ribbon }

        /// Adds tool strip items for the links, a separator before each link that begins a group.
        public static void Fill(ToolStripItemCollection target, BarItemLinkCollection links, Place place)
        {
            foreach (var link in links.ToArray())
            {
                if (link.BeginGroup && target.Count > 0) target.Add(new ToolStripSeparator());
                var group = link.Item as BarButtonGroup;
                if (group != null) { Fill(target, group.ItemLinks, place); continue; }
                var tsi = Create(link, place);
                if (tsi != null) target.Add(tsi);
            }
        }

        public static ToolStripItem Create(BarItemLink link, Place place)
        {
            var item = link.Item;
            bool menu = place == Place.Menu || place == Place.MainMenu;
            ToolStripItem tsi;
            var container = item as BarCustomContainerItem;
            var edit = item as BarEditItem;
            var button = item as BarButtonItem;
            if (container != null)
            {
                var dd = menu ? (ToolStripDropDownItem)new ToolStripMenuItem() : new ToolStripDropDownButton();
                dd.DropDownItems.Add(new ToolStripSeparator());
                dd.DropDownOpening += (s, e) =>
                {
                    container.RaisePopup();
                    dd.DropDownItems.Clear();
                    Fill(dd.DropDownItems, container.ItemLinks, Place.Menu);
                };
                dd.DropDownClosed += (s, e) => container.RaiseCloseUp();
                tsi = dd;
            }
            else if (edit != null)
            {
                tsi = CreateEditorHost(edit, menu);
            }
            else if (button != null && button.DropDownControl is PopupMenu && (button.ButtonStyle == BarButtonStyle.DropDown || button.ActAsDropDown))
            {
                var pm = (PopupMenu)button.DropDownControl;
                ToolStripDropDownItem dd = menu ? (ToolStripDropDownItem)new ToolStripMenuItem() : button.ActAsDropDown ? (ToolStripDropDownItem)new ToolStripDropDownButton() : new ToolStripSplitButton();
                dd.DropDownItems.Add(new ToolStripSeparator());
                dd.DropDownOpening += (s, e) => { pm.Activator = link; pm.RaiseBeforePopup(); dd.DropDownItems.Clear(); Fill(dd.DropDownItems, pm.ItemLinks, Place.Menu); };
                var split = dd as ToolStripSplitButton;
                if (split != null) split.ButtonClick += (s, e) => link.PerformClick();
                tsi = dd;
            }
            else if (item is BarStaticItem)
            {
                var st = item as BarStaticItem;
                tsi = place == Place.Status ? new ToolStripStatusLabel { Spring = st.AutoSize == BarStaticItemSize.Spring, TextAlign = st.TextAlignment == StringAlignment.Far ? ContentAlignment.MiddleRight : ContentAlignment.MiddleLeft } : menu ? (ToolStripItem)new ToolStripMenuItem() : new ToolStripLabel();
                tsi.Click += (s, e) => link.PerformClick();
            }
            else
            {
                tsi = menu ? (ToolStripItem)new ToolStripMenuItem() : new ToolStripButton();
                tsi.Click += (s, e) => link.PerformClick();
                if (menu && item.ItemShortcut != null && item.ItemShortcut.IsExist)
                {
                    try { ((ToolStripMenuItem)tsi).ShortcutKeys = item.ItemShortcut.Key; } catch (Exception) { }
                }
            }
            if (place == Place.Ribbon) tsi.TextImageRelation = (item.RibbonStyle & DevExpress.XtraBars.Ribbon.RibbonItemStyles.Large) != 0 || item.RibbonStyle == DevExpress.XtraBars.Ribbon.RibbonItemStyles.Default ? TextImageRelation.ImageAboveText : TextImageRelation.ImageBeforeText;
            tsi.Tag = link;
            Update(tsi, link, place);
            EventHandler changed = null;
            changed = (s, e) => { if (tsi.IsDisposed) { item.Changed -= changed; link.Changed -= changed; } else Update(tsi, link, place); };
            item.Changed += changed;
            link.Changed += changed;
            return tsi;
        }

        static void Update(ToolStripItem tsi, BarItemLink link, Place place)
        {
            var item = link.Item;
            var paint = link.PaintStyle;
            var image = link.UserGlyph ?? (place == Place.Ribbon && (item.RibbonStyle & DevExpress.XtraBars.Ribbon.RibbonItemStyles.Large) != 0 ? item.ImageOptions.GetLargeImage() : item.ImageOptions.GetImage());
            if (!(tsi is ToolStripControlHost))
            {
                tsi.Text = link.Caption;
                tsi.Image = image;
                tsi.DisplayStyle = image == null ? ToolStripItemDisplayStyle.Text
                    : place == Place.Toolbar && (paint == BarItemPaintStyle.Standard || paint == BarItemPaintStyle.CaptionInMenu) ? ToolStripItemDisplayStyle.Image
                    : ToolStripItemDisplayStyle.ImageAndText;
            }
            tsi.ToolTipText = item.Hint ?? (item.SuperTip == null ? null : item.SuperTip.ToString());
            tsi.Enabled = item.Enabled;
            tsi.Available = link.CanVisible;
            if (item.Alignment == BarItemLinkAlignment.Right || link.Alignment == BarItemLinkAlignment.Right) tsi.Alignment = ToolStripItemAlignment.Right;
            var isChecked = item is BarCheckItem ? ((BarCheckItem)item).Checked : item is BarButtonItem && ((BarButtonItem)item).Down;
            var mi = tsi as ToolStripMenuItem;
            if (mi != null) mi.Checked = isChecked;
            var b = tsi as ToolStripButton;
            if (b != null) b.Checked = isChecked;
            if (item.Width > 0 && !(tsi is ToolStripControlHost)) { tsi.AutoSize = false; tsi.Width = item.Width; }
        }

        static ToolStripItem CreateEditorHost(BarEditItem item, bool menu)
        {
            var editor = item.Edit == null ? new TextEdit() : item.Edit.CreateEditor();
            if (item.Edit != null) editor.Properties.Assign(item.Edit);
            editor.EditValue = item.EditValue;
            editor.Width = item.EditWidth > 0 ? item.EditWidth : 100;
            if (item.EditHeight > 0) editor.Height = item.EditHeight;
            bool syncing = false;
            editor.EditValueChanged += (s, e) => { if (syncing) return; syncing = true; try { item.EditValue = editor.EditValue; } finally { syncing = false; } };
            item.EditValueChanged += (s, e) => { if (syncing) return; syncing = true; try { editor.EditValue = item.EditValue; } finally { syncing = false; } };
            editor.Enter += (s, e) => item.RaiseShown();
            editor.Leave += (s, e) => item.RaiseHidden();
            var host = new ToolStripControlHost(editor) { AutoSize = false, Width = editor.Width + 4 };
            if (!string.IsNullOrEmpty(item.Caption) && item.PaintStyle != BarItemPaintStyle.Standard)
            {
                var panel = new FlowLayoutPanel { AutoSize = true, WrapContents = false, Padding = Padding.Empty, Margin = Padding.Empty, BackColor = Color.Transparent };
                panel.Controls.Add(new Label { Text = item.Caption, AutoSize = true, Margin = new Padding(3, 5, 3, 0) });
                panel.Controls.Add(editor);
                host = new ToolStripControlHost(panel) { AutoSize = true };
            }
            return host;
        }
    }
}

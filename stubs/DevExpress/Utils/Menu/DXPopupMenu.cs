using System;
using System.Drawing;
using System.Windows.Forms;

namespace DevExpress.Utils.Menu
{
    // A context menu of DXMenuItems; Show builds a Windows Forms context menu at a point of a control.
    public class DXPopupMenu : DXSubMenuItem, IDXDropDownControl
    {
        ContextMenuStrip strip;
        public DXPopupMenu() { }
        public DXPopupMenu(EventHandler beforePopup) { if (beforePopup != null) BeforePopup += beforePopup; }
        public event EventHandler CloseUp;
        bool IDXDropDownControl.Visible { get { return strip != null && strip.Visible; } }

        /// <summary>
        /// This ignores manager and always shows a plain Windows Forms ContextMenuStrip, whereas
        /// DevExpress uses the menu manager to paint the menu in its own skinned style.
        /// </summary>
        public void Show(object manager, Control control, Point pos)
        {
            RaiseBeforePopup();
            strip = new ContextMenuStrip();
            Fill(strip.Items, Items);
            strip.Closed += (s, e) => CloseUp?.Invoke(this, EventArgs.Empty);
            strip.Show(control, pos);
        }
        public void Show(Control control, Point pos) { Show(null, control, pos); }
        public void Hide() { if (strip != null && strip.Visible) strip.Close(); }

        /// Adds tool strip items for menu items, with separators before groups.
        public static void Fill(ToolStripItemCollection target, DXMenuItemCollection items)
        {
            foreach (var item in items)
            {
                if (!item.Visible) continue;
                if (item.BeginGroup && target.Count > 0) target.Add(new ToolStripSeparator());
                var mi = new ToolStripMenuItem(item.Caption, item.ImageOptions.GetImage()) { Enabled = item.Enabled, ShortcutKeys = item.Shortcut };
                var check = item as DXMenuCheckItem;
                if (check != null) mi.Checked = check.Checked;
                var sub = item as DXSubMenuItem;
                if (sub != null && !(sub is DXPopupMenu) && sub.Items.Count > 0)
                {
                    mi.DropDownItems.Add(new ToolStripSeparator());
                    mi.DropDownOpening += (s, e) => { sub.RaiseBeforePopup(); mi.DropDownItems.Clear(); Fill(mi.DropDownItems, sub.Items); };
                }
                else
                {
                    var it = item;
                    mi.Click += (s, e) => it.GenerateClickEvent();
                }
                target.Add(mi);
            }
        }
    }
}

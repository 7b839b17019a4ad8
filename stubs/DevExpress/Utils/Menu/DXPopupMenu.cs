using System;
using System.ComponentModel;
using System.Collections.ObjectModel;
using System.Windows.Forms;

namespace DevExpress.Utils.Menu
{
    /// <summary>A context menu; shows its items in a ContextMenuStrip.</summary>
    public class DXPopupMenu : DXMenuItem
    {
        public Collection<DXMenuItem> Items { get; } = new Collection<DXMenuItem>();
        public void Show(Control control, System.Drawing.Point location)
        {
            var strip = new ContextMenuStrip();
            foreach (var item in Items)
            {
                if (!item.Visible) continue;
                if (item.BeginGroup && strip.Items.Count > 0) strip.Items.Add(new ToolStripSeparator());
                var i = item;
                strip.Items.Add(new ToolStripMenuItem(i.Caption, i.Image, (s, e) => i.PerformClick()) { Enabled = i.Enabled });
            }
            strip.Show(control, location);
        }
    }
}

using System.ComponentModel;
using System.Windows.Forms;

namespace DevExpress.XtraBars.Ribbon
{
    // Popup menu that lists a gallery's groups and items.
    public class GalleryDropDown : PopupMenu
    {
        public GalleryDropDown() { }
        public GalleryDropDown(IContainer container) : base(container) { }
        public BaseGallery Gallery { get; } = new BaseGallery();

        protected override void FillMenu(ToolStripItemCollection items)
        {
            // Items become plain menu entries, so ColumnCount, RowCount and ImageSize have no
            // effect, whereas DevExpress draws them as an image grid.
            base.FillMenu(items);
            foreach (var group in Gallery.Groups)
            {
                if (!group.Visible) continue;
                if (items.Count > 0) items.Add(new ToolStripSeparator());
                if (Gallery.ShowGroupCaption && !string.IsNullOrEmpty(group.Caption)) items.Add(new ToolStripLabel(group.Caption) { Font = new System.Drawing.Font(SystemFonts.MenuFont, System.Drawing.FontStyle.Bold) });
                foreach (var item in group.Items)
                {
                    if (!item.Visible) continue;
                    var gi = item;
                    var mi = new ToolStripMenuItem(item.Caption, item.ImageOptions.GetImage()) { Checked = item.Checked, Enabled = item.Enabled, ToolTipText = item.Description ?? item.Hint };
                    mi.Click += (s, e) => Gallery.PerformItemClick(gi);
                    items.Add(mi);
                }
            }
        }

        static class SystemFonts { public static System.Drawing.Font MenuFont { get { return System.Drawing.SystemFonts.MenuFont; } } }
    }
}

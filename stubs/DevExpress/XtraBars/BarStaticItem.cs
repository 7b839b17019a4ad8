using System.Drawing;

namespace DevExpress.XtraBars
{
    // Text (and image) shown in a bar, typically the status bar.
    public class BarStaticItem : BarItem
    {
        public StringAlignment TextAlignment { get; set; }
        public BarStaticItemSize AutoSize { get; set; } = BarStaticItemSize.Content;
        public bool AllowHtmlText { get; set; }
        public int LeftIndent { get; set; }
        public int RightIndent { get; set; }
        public bool ShowImageInToolbar { get; set; } = true;
    }
}

using System.Drawing;
using DevExpress.XtraPrinting.Drawing;

namespace DevExpress.XtraReports.UI
{
    // Text printed across every page; the plain document puts it at the top of each page.
    public class XRWatermark
    {
        public string Text { get; set; }
        public bool ShowBehind { get; set; }
        public DirectionMode TextDirection { get; set; }
        public Font Font { get; set; }
        public Color ForeColor { get; set; }
        public Image Image { get; set; }
    }
}

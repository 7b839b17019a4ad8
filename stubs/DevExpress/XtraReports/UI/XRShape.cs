using System.Drawing;
using DevExpress.XtraPrinting.Shape;

namespace DevExpress.XtraReports.UI
{
    public class XRShape : XRControl
    {
        public ShapeBase Shape { get; set; } = new ShapeRectangle();
        public Color FillColor { get; set; }
        public int LineWidth { get; set; } = 1;
        public int Angle { get; set; }
        public bool Stretch { get; set; }
    }
}

using System.Drawing;

namespace DevExpress.XtraPrinting
{
    // Something drawn at a place of a created document.
    public class Brick
    {
        public RectangleF Rect { get; set; }
    }
}

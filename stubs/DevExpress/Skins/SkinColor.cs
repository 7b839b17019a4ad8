using System.Drawing;

namespace DevExpress.Skins
{
    // Colors of one skin element.
    public class SkinColor
    {
        public Color BackColor { get; set; }
    }
}

using System.Drawing;
using System.Windows.Forms;

namespace DevExpress.Utils.Extensions
{
    public static class RectangleExtensions
    {
        /// The rectangle shrunk by the padding on each side.
        public static Rectangle WithDeflate(this Rectangle r, Padding p)
        {
            return new Rectangle(r.X + p.Left, r.Y + p.Top, System.Math.Max(0, r.Width - p.Horizontal), System.Math.Max(0, r.Height - p.Vertical));
        }
    }
}

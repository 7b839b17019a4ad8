using System;
using System.ComponentModel;
using System.Drawing;
using DevExpress.Utils.Drawing;

namespace DevExpress.XtraScheduler.Drawing
{
    /// <summary>Paints parts of a scheduler element.</summary>
    public class ViewInfoPainter
    {
        public void FillRectangle(GraphicsCache cache, Brush brush, Rectangle bounds) { cache.FillRectangle(brush, bounds); }
        public void FillRectangle(GraphicsCache cache, DevExpress.Utils.AppearanceObject appearance, Rectangle bounds) { cache.FillRectangle(appearance.BackColor, bounds); }
        public void DrawString(GraphicsCache cache, string text, Font font, Brush brush, Rectangle bounds, StringFormat format) { cache.DrawString(text, font, brush, bounds, format); }
    }
}

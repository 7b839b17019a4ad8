using System;
using System.ComponentModel;
using System.Drawing;

namespace DevExpress.Utils.Drawing
{
    /// <summary>Drawing helpers over a Graphics.</summary>
    public class GraphicsCache
    {
        public GraphicsCache(Graphics graphics) { Graphics = graphics; }
        public Graphics Graphics { get; private set; }
        public Brush GetSolidBrush(Color color) { return new SolidBrush(color); }
        public void FillRectangle(Brush brush, Rectangle rect) { Graphics.FillRectangle(brush, rect); }
        public void FillRectangle(Color color, Rectangle rect) { using (var b = new SolidBrush(color)) Graphics.FillRectangle(b, rect); }
        public void DrawString(string text, Font font, Brush brush, Rectangle rect, StringFormat format) { Graphics.DrawString(text, font, brush, rect, format); }
        public void DrawString(string text, Font font, Brush brush, Rectangle rect) { Graphics.DrawString(text, font, brush, rect); }
        public void DrawString(string text, Font font, Brush brush, float x, float y) { Graphics.DrawString(text, font, brush, x, y); }
        public void DrawImage(Image image, Rectangle rect) { if (image != null) Graphics.DrawImage(image, rect); }
        public void DrawImage(Image image, int x, int y, int width, int height) { if (image != null) Graphics.DrawImage(image, x, y, width, height); }
    }
}

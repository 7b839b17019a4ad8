using System;
using System.Drawing;

namespace DevExpress.Utils.Drawing
{
    // Wraps a Graphics for custom-draw handlers.
    public class GraphicsCache : IDisposable
    {
        public GraphicsCache(Graphics g) { Graphics = g; }
        public GraphicsCache(System.Windows.Forms.PaintEventArgs e) { Graphics = e.Graphics; }
        public Graphics Graphics { get; private set; }
        /// <summary>
        /// Each call here creates a new brush or pen that this cache never frees, unlike
        /// DevExpress, whose GraphicsCache reuses cached brushes and pens and releases them on
        /// Dispose.
        /// </summary>
        public Brush GetSolidBrush(Color c) { return new SolidBrush(c); }
        public Pen GetPen(Color c) { return new Pen(c); }
        public Pen GetPen(Color c, int width) { return new Pen(c, width); }
        public void FillRectangle(Brush b, Rectangle r) { Graphics.FillRectangle(b, r); }
        public void FillRectangle(Color c, Rectangle r) { using (var b = new SolidBrush(c)) Graphics.FillRectangle(b, r); }
        public void DrawRectangle(Pen p, Rectangle r) { Graphics.DrawRectangle(p, r); }
        public void DrawString(string s, Font f, Brush b, Rectangle r, StringFormat sf) { Graphics.DrawString(s, f, b, r, sf); }
        public void DrawImage(Image img, Rectangle r) { if (img != null) Graphics.DrawImage(img, r); }
        public void Dispose() { }
        public void FillRectangle(Brush b, float x, float y, float width, float height) { Graphics.FillRectangle(b, x, y, width, height); }
        public void DrawString(string s, Font f, Brush b, float x, float y) { Graphics.DrawString(s, f, b, x, y); }
        public void DrawImage(Image img, int x, int y, int width, int height) { DrawImage(img, new Rectangle(x, y, width, height)); }
    }
}

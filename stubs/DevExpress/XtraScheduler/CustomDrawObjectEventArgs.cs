using System;
using System.ComponentModel;
using System.Drawing;

namespace DevExpress.XtraScheduler
{
    /// <summary>A scheduler element being painted; Handled skips the default painting.</summary>
    public class CustomDrawObjectEventArgs : EventArgs
    {
        readonly Graphics graphics;
        public CustomDrawObjectEventArgs(Graphics graphics, Rectangle bounds, object objectInfo) { this.graphics = graphics; Bounds = bounds; ObjectInfo = objectInfo; Cache = new DevExpress.Utils.Drawing.GraphicsCache(graphics); }
        public Rectangle Bounds { get; private set; }
        public object ObjectInfo { get; private set; }
        public Graphics Graphics { get { return graphics; } }
        public DevExpress.Utils.Drawing.GraphicsCache Cache { get; private set; }
        public bool Handled { get; set; }
        /// <summary>
        /// Only clears Handled and paints nothing, unlike DevExpress, where it draws the default
        /// look at once.
        /// </summary>
        public void DrawDefault() { Handled = false; }
    }
}

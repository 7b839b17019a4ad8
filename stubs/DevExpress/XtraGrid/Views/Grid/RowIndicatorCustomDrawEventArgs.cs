using System;
using System.ComponentModel;
using System.Drawing;

namespace DevExpress.XtraGrid.Views.Grid
{
    /// <summary>A row indicator being painted; handlers may set Info.DisplayText.</summary>
    public class RowIndicatorCustomDrawEventArgs : EventArgs
    {
        public RowIndicatorCustomDrawEventArgs(int rowHandle, Graphics graphics, Rectangle bounds, Action defaultDraw = null) { RowHandle = rowHandle; Graphics = graphics; Bounds = bounds; Cache = new DevExpress.Utils.Drawing.GraphicsCache(graphics); this.defaultDraw = defaultDraw; }
    readonly Action defaultDraw;
    public DevExpress.Utils.Drawing.GraphicsCache Cache { get; private set; }
    /// <summary>
    /// With no defaultDraw callback this draws nothing, unlike DevExpress, which paints the
    /// standard indicator.
    /// </summary>
    public void DefaultDraw() { defaultDraw?.Invoke(); Handled = true; }
        public int RowHandle { get; private set; }
        public Graphics Graphics { get; private set; }
        public Rectangle Bounds { get; private set; }
        public bool Handled { get; set; }
        public DevExpress.Utils.AppearanceObject Appearance { get; } = new DevExpress.Utils.AppearanceObject();
    }
}

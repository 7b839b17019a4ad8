using System;
using System.Drawing;
using DevExpress.Utils;

namespace DevExpress.XtraEditors.Calendar
{
    // A day cell of a calendar about to be drawn; handlers may change its Style.
    public class CustomDrawDayNumberCellEventArgs : EventArgs
    {
        public CustomDrawDayNumberCellEventArgs(DateTime date, Graphics graphics, Rectangle bounds, AppearanceObject style)
        {
            Date = date; Graphics = graphics; Bounds = bounds; Style = style;
        }
        public DateTime Date { get; private set; }
        public Graphics Graphics { get; private set; }
        public Rectangle Bounds { get; private set; }
        public AppearanceObject Style { get; private set; }
        public bool Selected { get; set; }
        public bool Inactive { get; set; }
        public bool Holiday { get; set; }
        public bool Handled { get; set; }
    }
    public delegate void CustomDrawDayNumberCellEventHandler(object sender, CustomDrawDayNumberCellEventArgs e);
}

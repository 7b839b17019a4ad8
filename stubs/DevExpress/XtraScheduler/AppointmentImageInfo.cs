using System;
using System.ComponentModel;

namespace DevExpress.XtraScheduler
{
    /// <summary>An image shown on an appointment.</summary>
    public class AppointmentImageInfo
    {
        public System.Drawing.Image Image { get; set; }
        public int ImageIndex { get; set; } = -1;
        public AppointmentImageType ImageType { get; set; }
    }
}

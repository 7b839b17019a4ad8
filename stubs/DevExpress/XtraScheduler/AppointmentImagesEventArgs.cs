using System;
using System.ComponentModel;
using DevExpress.XtraScheduler.Drawing;

namespace DevExpress.XtraScheduler
{
    /// <summary>An appointment about to be drawn; handlers add images to ImageInfoList.</summary>
    public class AppointmentImagesEventArgs : AppointmentEventArgs
    {
        public AppointmentImagesEventArgs(Appointment appointment, AppointmentViewInfo viewInfo) : base(appointment) { ViewInfo = viewInfo; }
        public AppointmentViewInfo ViewInfo { get; private set; }
        public AppointmentImageInfoCollection ImageInfoList { get; } = new AppointmentImageInfoCollection();
    }
}

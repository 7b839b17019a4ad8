using System;
using System.ComponentModel;

namespace DevExpress.XtraScheduler.Drawing
{
    /// <summary>How an appointment is drawn in a timeline.</summary>
    public class TimeLineAppointmentViewInfo : AppointmentViewInfo
    {
        public TimeLineAppointmentViewInfo(Appointment appointment) : base(appointment) { }
    public System.Collections.Generic.List<SelectableIntervalViewInfo> StatusItems { get; } = new System.Collections.Generic.List<SelectableIntervalViewInfo>();
    }
}

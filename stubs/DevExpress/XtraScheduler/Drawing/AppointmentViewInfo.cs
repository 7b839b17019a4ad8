using System;
using System.ComponentModel;
using System.Drawing;

namespace DevExpress.XtraScheduler.Drawing
{
    /// <summary>How an appointment is drawn: bounds, appearance, status.</summary>
    public class AppointmentViewInfo : SelectableIntervalViewInfo
    {
        public AppointmentViewInfo(Appointment appointment) { Appointment = appointment; Interval = new TimeInterval(appointment.Start, appointment.End); }
        public Appointment Appointment { get; private set; }
        public AppearanceObjectEx Appearance { get; } = new AppearanceObjectEx();
        public AppointmentStatusDisplayType StatusDisplayType { get; set; }
        public string DisplayText { get { return Appointment.Subject; } }
    }
}

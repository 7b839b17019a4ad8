using System;
using System.ComponentModel;

namespace DevExpress.XtraScheduler
{
    /// <summary>An appointment being dragged: the original and its new position.</summary>
    public class AppointmentDragEventArgs : EventArgs
    {
        public AppointmentDragEventArgs(Appointment sourceAppointment, Appointment editedAppointment, TimeInterval hitInterval, Resource hitResource)
        { SourceAppointment = sourceAppointment; EditedAppointment = editedAppointment; HitInterval = hitInterval; HitResource = hitResource; }
        public Appointment SourceAppointment { get; private set; }
        public Appointment EditedAppointment { get; private set; }
        public TimeInterval HitInterval { get; private set; }
        public Resource HitResource { get; private set; }
        public bool Allow { get; set; } = true;
        public bool Handled { get; set; }
    }
}

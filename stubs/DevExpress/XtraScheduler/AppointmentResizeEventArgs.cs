using System;
using System.ComponentModel;

namespace DevExpress.XtraScheduler
{
    /// <summary>An appointment being resized: the original, the edited copy and the side.</summary>
    public class AppointmentResizeEventArgs : EventArgs
    {
        public AppointmentResizeEventArgs(Appointment sourceAppointment, Appointment editedAppointment, ResizedSide resizedSide)
        { SourceAppointment = sourceAppointment; EditedAppointment = editedAppointment; ResizedSide = resizedSide; }
        public Appointment SourceAppointment { get; private set; }
        public Appointment EditedAppointment { get; private set; }
        public ResizedSide ResizedSide { get; private set; }
        public bool Allow { get; set; } = true;
        public bool Handled { get; set; }
    }
}

using System;
using System.ComponentModel;

namespace DevExpress.XtraScheduler
{
    /// <summary>An appointment whose edit form is about to show; Handled means the handler showed its own.</summary>
    public class AppointmentFormEventArgs : AppointmentEventArgs
    {
        public AppointmentFormEventArgs(Appointment appointment) : base(appointment) { }
        public bool Handled { get; set; }
        public bool ReadOnly { get; set; }
        public bool OpenRecurrenceForm { get; set; }
    }
}

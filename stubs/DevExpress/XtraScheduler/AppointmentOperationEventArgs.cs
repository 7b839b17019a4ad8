using System;
using System.ComponentModel;

namespace DevExpress.XtraScheduler
{
    /// <summary>Asks whether an operation on an appointment is allowed.</summary>
    public class AppointmentOperationEventArgs : AppointmentEventArgs
    {
        public AppointmentOperationEventArgs(Appointment appointment) : base(appointment) { }
        public bool Allow { get; set; } = true;
        public bool Recurring { get { return Appointment != null && Appointment.IsRecurring; } }
    }
}

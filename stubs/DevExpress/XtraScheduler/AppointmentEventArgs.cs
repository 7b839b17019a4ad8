using System;
using System.ComponentModel;

namespace DevExpress.XtraScheduler
{
    /// <summary>An appointment an event concerns.</summary>
    public class AppointmentEventArgs : EventArgs
    {
        public AppointmentEventArgs(Appointment appointment) { Appointment = appointment; }
        public Appointment Appointment { get; private set; }
    }
}

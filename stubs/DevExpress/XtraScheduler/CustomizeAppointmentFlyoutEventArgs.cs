using System;
using System.ComponentModel;

namespace DevExpress.XtraScheduler
{
    /// <summary>An appointment flyout about to show; handlers choose what it shows.</summary>
    public class CustomizeAppointmentFlyoutEventArgs : AppointmentEventArgs
    {
        public CustomizeAppointmentFlyoutEventArgs(Appointment appointment) : base(appointment) { }
        public bool ShowStatus { get; set; } = true;
        public bool ShowReminder { get; set; } = true;
        public bool ShowLocation { get; set; } = true;
        public bool ShowSubject { get; set; } = true;
        public bool ShowEndDate { get; set; } = true;
        public bool ShowStartDate { get; set; } = true;
        public string Subject { get; set; }
        public bool Cancel { get; set; }
    }
}

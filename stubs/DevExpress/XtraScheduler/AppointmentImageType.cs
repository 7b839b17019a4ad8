using System;
using System.ComponentModel;

namespace DevExpress.XtraScheduler
{
    /// <summary>Kind of appointment image.</summary>
    public enum AppointmentImageType { Custom, Recurrence, Reminder, Occurrence }
}

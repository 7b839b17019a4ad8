using System;
using System.ComponentModel;

namespace DevExpress.XtraScheduler
{
    /// <summary>Kind of appointment.</summary>
    public enum AppointmentType { Normal, Pattern, Occurrence, ChangedOccurrence, DeletedOccurrence }
}

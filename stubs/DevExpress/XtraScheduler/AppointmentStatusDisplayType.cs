using System;
using System.ComponentModel;

namespace DevExpress.XtraScheduler
{
    /// <summary>How an appointment's status shows.</summary>
    public enum AppointmentStatusDisplayType { Never, Time, Bounds }
}

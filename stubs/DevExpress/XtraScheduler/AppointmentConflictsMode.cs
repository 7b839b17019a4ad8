using System;
using System.ComponentModel;

namespace DevExpress.XtraScheduler
{
    /// <summary>Whether appointments may overlap.</summary>
    public enum AppointmentConflictsMode { Allowed, Forbidden, Custom }
}

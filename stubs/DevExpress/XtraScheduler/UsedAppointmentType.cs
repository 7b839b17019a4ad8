using System;
using System.ComponentModel;

namespace DevExpress.XtraScheduler
{
    /// <summary>Which appointments an operation applies to.</summary>
    public enum UsedAppointmentType { None, Recurring, NonRecurring, All, Custom }
}

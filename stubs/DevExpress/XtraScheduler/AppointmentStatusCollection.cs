using System;
using System.ComponentModel;
using System.Collections.ObjectModel;

namespace DevExpress.XtraScheduler
{
    /// <summary>Statuses appointments can carry.</summary>
    public class AppointmentStatusCollection : Collection<object>
    {
    }
}

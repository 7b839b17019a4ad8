using System;
using System.ComponentModel;
using System.Collections.ObjectModel;

namespace DevExpress.XtraScheduler
{
    /// <summary>Labels appointments can carry.</summary>
    public class AppointmentLabelCollection : Collection<object>
    {
    }
}

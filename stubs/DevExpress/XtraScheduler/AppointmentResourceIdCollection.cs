using System;
using System.ComponentModel;
using System.Collections.ObjectModel;

namespace DevExpress.XtraScheduler
{
    /// <summary>Resource ids of an appointment.</summary>
    public class AppointmentResourceIdCollection : Collection<object>
    {
    }
}

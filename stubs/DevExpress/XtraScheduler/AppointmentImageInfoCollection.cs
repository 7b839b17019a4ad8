using System;
using System.ComponentModel;
using System.Collections.ObjectModel;

namespace DevExpress.XtraScheduler
{
    /// <summary>Images shown on an appointment.</summary>
    public class AppointmentImageInfoCollection : Collection<AppointmentImageInfo>
    {
    }
}

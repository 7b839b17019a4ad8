using System;
using System.ComponentModel;
using System.Collections.ObjectModel;

namespace DevExpress.XtraScheduler
{
    /// <summary>A list of appointments.</summary>
    public class AppointmentBaseCollection : Collection<Appointment>
    {
        public void AddRange(System.Collections.Generic.IEnumerable<Appointment> items) { foreach (var a in items) Add(a); }
    }
}

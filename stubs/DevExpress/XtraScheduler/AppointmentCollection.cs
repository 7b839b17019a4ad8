using System;
using System.ComponentModel;

namespace DevExpress.XtraScheduler
{
    /// <summary>The appointments of a storage.</summary>
    public class AppointmentCollection : AppointmentBaseCollection
    {
    }
}

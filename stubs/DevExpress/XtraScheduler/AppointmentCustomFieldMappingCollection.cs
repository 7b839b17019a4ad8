using System;
using System.ComponentModel;
using System.Collections.ObjectModel;

namespace DevExpress.XtraScheduler
{
    /// <summary>The custom field mappings of an appointment storage.</summary>
    public class AppointmentCustomFieldMappingCollection : Collection<AppointmentCustomFieldMapping>
    {
        public void AddRange(AppointmentCustomFieldMapping[] items) { foreach (var i in items) Add(i); }
    }
}

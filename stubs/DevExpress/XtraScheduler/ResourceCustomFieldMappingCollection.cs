using System;
using System.ComponentModel;
using System.Collections.ObjectModel;

namespace DevExpress.XtraScheduler
{
    /// <summary>The custom field mappings of a resource storage.</summary>
    public class ResourceCustomFieldMappingCollection : Collection<ResourceCustomFieldMapping>
    {
        public void AddRange(ResourceCustomFieldMapping[] items) { foreach (var i in items) Add(i); }
    }
}

using System;
using System.ComponentModel;

namespace DevExpress.XtraScheduler
{
    /// <summary>Which data fields hold the resource values.</summary>
    public class ResourceMappingInfo
    {
        public string Id { get; set; }
        public string Caption { get; set; }
        public string Color { get; set; }
        public string Image { get; set; }
        public string ParentId { get; set; }
    }
}

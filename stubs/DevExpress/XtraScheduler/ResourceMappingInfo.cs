using System;
using System.Collections.Generic;
using System.Runtime.CompilerServices;

namespace DevExpress.XtraScheduler
{
    /// <summary>Which data fields hold an object's values; the storage reloads when one changes.</summary>
    public abstract class MappingInfoBase
    {
        readonly Dictionary<string, string> members = new Dictionary<string, string>();
        internal event Action Changed;
        internal string Get([CallerMemberName] string name = null) { string v; return members.TryGetValue(name, out v) ? v : null; }
        internal void Set(string value, [CallerMemberName] string name = null) { members[name] = value; Changed?.Invoke(); }
    }

    /// <summary>Which data fields hold the resource values.</summary>
    public class ResourceMappingInfo : MappingInfoBase
    {
        public string Id { get { return Get(); } set { Set(value); } }
        public string Caption { get { return Get(); } set { Set(value); } }
        public string Color { get { return Get(); } set { Set(value); } }
        public string Image { get { return Get(); } set { Set(value); } }
        public string ParentId { get { return Get(); } set { Set(value); } }
    }
}

using System;
using System.ComponentModel;
using System.Collections.ObjectModel;
using System.Linq;

namespace DevExpress.XtraScheduler
{
    /// <summary>A list of resources.</summary>
    public class ResourceBaseCollection : Collection<Resource>
    {
        /// <summary>
        /// An id that matches no resource gives null here. DevExpress returns an empty resource
        /// object instead.
        /// </summary>
        public Resource GetResourceById(object id) { return this.FirstOrDefault(r => Equals(r.Id, id) || (r.Id != null && id != null && r.Id.ToString() == id.ToString())); }
        public void Sort(System.Collections.Generic.IComparer<Resource> comparer)
    {
        var sorted = this.OrderBy(r => r, comparer).ToList();
        Clear();
        foreach (var r in sorted) Add(r);
    }
    public void AddRange(System.Collections.Generic.IEnumerable<Resource> items) { foreach (var r in items) Add(r); }
    }
}

using System;
using System.ComponentModel;
using System.Drawing;

namespace DevExpress.XtraScheduler
{
    /// <summary>A resource (row of the scheduler): id, caption, colour, and the data row it came from.</summary>
    public class Resource : IPersistentObject
    {
        public object Id { get; set; }
        public string Caption { get; set; } = "";
        public Color Color { get; set; }
        public Image Image { get; set; }
        public object ParentId { get; set; }
        public bool Visible { get; set; } = true;
        internal object Row { get; set; }
    public System.Collections.Generic.Dictionary<string, object> CustomFields { get; } = new System.Collections.Generic.Dictionary<string, object>();
    public bool IsDisposed { get; internal set; }
        /// <summary>
        /// Both methods ignore the storage argument and return the row the resource was built from.
        /// DevExpress looks the row up through the storage that is passed in.
        /// </summary>
        public object GetRow(ISchedulerStorageBase storage) { return Row; }
        public object GetSourceObject(ISchedulerStorageBase storage) { return Row; }
        public override string ToString() { return Caption; }
    }
}

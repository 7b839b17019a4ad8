using System;
using System.ComponentModel;
using System.Collections;

namespace DevExpress.XtraScheduler
{
    /// <summary>Appointments or resources that changed.</summary>
    public class PersistentObjectsEventArgs : EventArgs
    {
        public PersistentObjectsEventArgs(IList objects) { Objects = objects; }
        public IList Objects { get; private set; }
    }
}

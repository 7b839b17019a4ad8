using System;
using System.ComponentModel;
using System.Collections.ObjectModel;

namespace DevExpress.XtraScheduler
{
    /// <summary>A collection of scheduler elements that can be changed in one batch.</summary>
    public class UserInterfaceObjectCollection<T> : Collection<T>
    {
        public void BeginUpdate() { }
        public void EndUpdate() { }
    }
}

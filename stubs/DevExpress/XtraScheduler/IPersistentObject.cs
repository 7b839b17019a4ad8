using System;
using System.ComponentModel;

namespace DevExpress.XtraScheduler
{
    /// <summary>An appointment or resource read from a data row.</summary>
    public interface IPersistentObject
    {
        object GetRow(ISchedulerStorageBase storage);
        object GetSourceObject(ISchedulerStorageBase storage);
    }
}

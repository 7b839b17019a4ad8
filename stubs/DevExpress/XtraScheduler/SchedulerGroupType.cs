using System;
using System.ComponentModel;

namespace DevExpress.XtraScheduler
{
    /// <summary>How a scheduler groups its columns.</summary>
    public enum SchedulerGroupType { None, Date, Resource }
}

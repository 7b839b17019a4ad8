using System;
using System.ComponentModel;

namespace DevExpress.XtraScheduler
{
    /// <summary>Behaviour of a scheduler.</summary>
    public class SchedulerOptionsBehavior
    {
        public bool UseAsyncMode { get; set; }
        public bool ShowRemindersForm { get; set; } = true;
    public bool SelectOnRightClick { get; set; }
    }
}

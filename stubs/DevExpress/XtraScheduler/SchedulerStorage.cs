using System.ComponentModel;

namespace DevExpress.XtraScheduler
{
    /// <summary>The older storage component: same resources and appointments as SchedulerDataStorage.</summary>
    public class SchedulerStorage : SchedulerDataStorage
    {
        public SchedulerStorage() { }
        public SchedulerStorage(IContainer container) : base(container) { }
    }
}

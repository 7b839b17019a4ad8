using System;
using System.ComponentModel;

namespace DevExpress.XtraScheduler
{
    /// <summary>An agenda view.</summary>
    public class AgendaView : SchedulerViewBase
    {
        public AgendaView(SchedulerControl control) : base(control, 7) { }
    }
}

using System;
using System.ComponentModel;

namespace DevExpress.XtraScheduler
{
    /// <summary>An agenda view.</summary>
    public class AgendaView : SchedulerViewBase
    {
        public override SchedulerViewType Type { get { return SchedulerViewType.Agenda; } }
        public AgendaView(SchedulerControl control) : base(control, 7) { }
    }
}

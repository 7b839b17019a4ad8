using System;
using System.ComponentModel;

namespace DevExpress.XtraScheduler.Reporting
{
    /// <summary>Prints what a scheduler control holds.</summary>
    public class SchedulerControlPrintAdapter : SchedulerPrintAdapter
    {
        public SchedulerControlPrintAdapter() { }
        public SchedulerControlPrintAdapter(SchedulerControl schedulerControl) { SchedulerControl = schedulerControl; }
        public SchedulerControl SchedulerControl { get; set; }
        protected override SchedulerDataStorage Storage { get { return SchedulerControl?.DataStorage; } }
    }
}

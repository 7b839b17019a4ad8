using System;
using System.ComponentModel;
using System.Linq;

namespace DevExpress.XtraScheduler.Reporting
{
    /// <summary>What a scheduler report prints: the interval, the resources and their appointments.</summary>
    public abstract class SchedulerPrintAdapter : Component
    {
        public TimeInterval TimeInterval { get; set; } = new TimeInterval(DateTime.Today, DateTime.Today.AddDays(1));
        protected abstract SchedulerDataStorage Storage { get; }
        public ResourceBaseCollection GetResources()
        {
            var c = new ResourceBaseCollection();
            if (Storage != null) c.AddRange(Storage.VisibleResources());
            return c;
        }
        public AppointmentBaseCollection GetAppointments() { return Storage == null ? new AppointmentBaseCollection() : Storage.GetAppointments(TimeInterval); }

        /// <summary>One line per resource: its caption and its appointments in the interval.</summary>
        internal string Describe(bool withAppointments)
        {
            var apts = GetAppointments();
            return string.Join(Environment.NewLine, GetResources().Select(r => r.Caption + (withAppointments
                ? ": " + string.Join("; ", apts.Where(a => Equals(a.ResourceId, r.Id) || (a.ResourceId != null && r.Id != null && a.ResourceId.ToString() == r.Id.ToString()))
                    .Select(a => a.Start.ToShortDateString() + "-" + a.End.ToShortDateString() + " " + a.Subject))
                : "")));
        }
    }
}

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

        /// <summary>A line per resource, its caption; with the appointments, a line under it for each of
        /// its appointments in the interval (shared ones under each of their resources): dates and text.</summary>
        internal string Describe(bool withAppointments)
        {
            var apts = GetAppointments().OrderBy(a => a.Start).ToList();
            var lines = new System.Collections.Generic.List<string>();
            foreach (var r in GetResources())
            {
                lines.Add(r.Caption);
                if (withAppointments)
                    foreach (var a in apts.Where(a => a.ResourceIds.Any(id => SameId(id, r.Id))))
                        lines.Add("  " + a.Start.ToShortDateString() + " - " + a.End.ToShortDateString() + "  " + string.Join(" ", (a.Subject ?? "").Split(new[] { '\r', '\n' }, StringSplitOptions.RemoveEmptyEntries).Select(t => t.Trim())));
            }
            return string.Join(Environment.NewLine, lines);
        }

        static bool SameId(object a, object b) { return Equals(a, b) || (a != null && b != null && a.ToString() == b.ToString()); }
    }
}

using System;
using System.ComponentModel;
using System.Drawing;

namespace DevExpress.XtraScheduler.Drawing
{
    /// <summary>Layout information of a scheduler view.</summary>
    public class SchedulerViewInfoBase
    {
        readonly SchedulerViewBase view;
        public SchedulerViewInfoBase(SchedulerViewBase view) { this.view = view; }
        public AppointmentDisplayOptions AppointmentDisplayOptions { get { return view.AppointmentDisplayOptions; } }
        public bool AppointmentAutoHeight { get { return view.AppointmentDisplayOptions.AppointmentAutoHeight; } set { view.AppointmentDisplayOptions.AppointmentAutoHeight = value; } }
        /// <summary>What lies at a point relative to the scheduler's top-left corner; layoutOnly leaves the appointments out.</summary>
        public SchedulerHitInfo CalcHitInfo(Point pt, bool layoutOnly) { return view.Control.HitTest(pt, layoutOnly); }
    }
}

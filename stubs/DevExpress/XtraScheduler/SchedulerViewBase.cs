using DevExpress.XtraScheduler.Drawing;

namespace DevExpress.XtraScheduler
{
    /// <summary>A view of a scheduler: how many days it shows and its display options.</summary>
    public abstract class SchedulerViewBase
    {
        protected SchedulerViewBase(SchedulerControl control, int visibleDays) { Control = control; VisibleDays = visibleDays; ViewInfo = new SchedulerViewInfoBase(this); }
        public SchedulerControl Control { get; private set; }
        public int VisibleDays { get; set; }
        public bool Enabled { get; set; } = true;
        public string DisplayName { get; set; }
        public bool ShowMoreButtons { get; set; } = true;
        int resourcesPerPage;
        public int ResourcesPerPage { get { return resourcesPerPage; } set { resourcesPerPage = value; Control?.Invalidate(); } }
        public NavigationButtonVisibility NavigationButtonVisibility { get; set; }
        public AppointmentDisplayOptions AppointmentDisplayOptions { get; } = new AppointmentDisplayOptions();
        public SchedulerViewAppearance Appearance { get; } = new SchedulerViewAppearance();
        public SchedulerViewInfoBase ViewInfo { get; private set; }
        public abstract SchedulerViewType Type { get; }
        /// <summary>The resources on the page now shown.</summary>
        internal ResourceBaseCollection VisibleResources { get { var c = new ResourceBaseCollection(); if (Control != null) c.AddRange(Control.PageResources()); return c; } }
        /// <summary>The storage's resources the filter handlers keep.</summary>
        public ResourceBaseCollection GetFilteredResources()
        {
            var c = new ResourceBaseCollection();
            if (Control?.DataStorage != null) c.AddRange(Control.DataStorage.VisibleResources());
            return c;
        }
        public ResourceBaseCollection GetResources() { return GetFilteredResources(); }
        public void LayoutChanged() { Control?.Invalidate(); }
        /// <summary>
        /// The control's one visible interval is returned here as a single TimeInterval, whereas
        /// DevExpress returns a TimeIntervalCollection holding the view's visible intervals.
        /// </summary>
        public TimeInterval GetVisibleIntervals() { return Control.VisibleInterval; }
    }
}

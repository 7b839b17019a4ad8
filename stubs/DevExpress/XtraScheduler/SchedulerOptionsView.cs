using System;
using System.ComponentModel;

namespace DevExpress.XtraScheduler
{
    /// <summary>What a scheduler shows.</summary>
    public class SchedulerOptionsView
    {
        public bool EnableAnimation { get; set; } = true;
        public FirstDayOfWeek FirstDayOfWeek { get; set; }
        public SchedulerNavigationButtonOptions NavigationButtons { get; } = new SchedulerNavigationButtonOptions();
        public SchedulerResourceHeaderOptions ResourceHeaders { get; } = new SchedulerResourceHeaderOptions();
        public ToolTipVisibility ToolTipVisibility { get; set; }
        public bool ShowOnlyResourceAppointments { get; set; }
    }
}

using System;
using System.ComponentModel;

namespace DevExpress.XtraScheduler
{
    /// <summary>When the previous/next appointment buttons show.</summary>
    public class SchedulerNavigationButtonOptions
    {
        public NavigationButtonVisibility Visibility { get; set; }
    }
}

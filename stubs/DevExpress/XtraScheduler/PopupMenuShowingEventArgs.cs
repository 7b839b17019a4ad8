using System;
using System.ComponentModel;

namespace DevExpress.XtraScheduler
{
    /// <summary>A scheduler context menu about to show; handlers change Menu.</summary>
    public class PopupMenuShowingEventArgs : EventArgs
    {
        public PopupMenuShowingEventArgs(SchedulerPopupMenu menu) { Menu = menu; }
        public SchedulerPopupMenu Menu { get; set; }
    }
}

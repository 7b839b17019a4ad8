using System;
using System.ComponentModel;

namespace DevExpress.XtraScheduler
{
    /// <summary>The view about to become active; Cancel keeps the old one.</summary>
    public class ActiveViewChangingEventArgs : CancelEventArgs
    {
        public ActiveViewChangingEventArgs(SchedulerViewBase oldView, SchedulerViewBase newView) { OldView = oldView; NewView = newView; }
        public SchedulerViewBase OldView { get; private set; }
        public SchedulerViewBase NewView { get; private set; }
    }
}

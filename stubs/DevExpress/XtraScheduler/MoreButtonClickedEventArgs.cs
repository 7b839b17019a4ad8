using System;
using System.ComponentModel;

namespace DevExpress.XtraScheduler
{
    /// <summary>A "more appointments" button was clicked.</summary>
    public class MoreButtonClickedEventArgs : EventArgs
    {
        public MoreButtonClickedEventArgs(DateTime viewStart, Resource resource) { ViewStart = viewStart; Resource = resource; }
        public DateTime ViewStart { get; private set; }
        public Resource Resource { get; private set; }
        public bool Handled { get; set; }
    }
}

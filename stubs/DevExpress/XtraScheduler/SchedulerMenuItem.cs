/*
 * A context-menu item that adds only an Id to DXMenuItem.
 */
using System;
using System.ComponentModel;
using DevExpress.Utils.Menu;

namespace DevExpress.XtraScheduler
{
    /// <summary>An item of a scheduler context menu.</summary>
    public class SchedulerMenuItem : DXMenuItem
    {
        public SchedulerMenuItem() { }
        public SchedulerMenuItem(string caption) : base(caption) { }
        public SchedulerMenuItem(string caption, EventHandler click) : base(caption, click) { }
        public SchedulerMenuItem(string caption, EventHandler click, System.Drawing.Image image) : base(caption, click, image) { }
        public SchedulerMenuItemId Id { get; set; }
    }
}

using System;
using System.ComponentModel;
using DevExpress.Utils.Menu;

namespace DevExpress.XtraScheduler
{
    /// <summary>A scheduler context menu and its id.</summary>
    public class SchedulerPopupMenu : DXPopupMenu
    {
        public SchedulerPopupMenu() { }
        public SchedulerPopupMenu(SchedulerMenuItemId id) { Id = id; }
        public SchedulerMenuItemId Id { get; set; }
    public DevExpress.Utils.ImageOptions ImageOptions { get; } = new DevExpress.Utils.ImageOptions();
        public SchedulerMenuItem GetMenuItemById(SchedulerMenuItemId id) { foreach (var i in Items) if (i is SchedulerMenuItem s && s.Id == id) return s; return null; }
    }
}

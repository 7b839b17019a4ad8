using DevExpress.Portable.Input;

namespace DevExpress.XtraScheduler
{
    /// <summary>
    /// The scheduler's own mouse handler service: the wheel moves the visible period a day per notch
    /// (back when turned up); clicks and moves are handled by the control itself.
    /// </summary>
    class SchedulerMouseHandlerService : IMouseHandlerService
    {
        readonly SchedulerControl control;
        public SchedulerMouseHandlerService(SchedulerControl control) { this.control = control; }
        public void OnMouseWheel(PortableMouseEventArgs e) { if (e.Delta != 0) control.Start = control.Start.AddDays(e.Delta > 0 ? -1 : 1); }
        public void OnMouseDown(PortableMouseEventArgs e) { }
        public void OnMouseMove(PortableMouseEventArgs e) { }
        public void OnMouseUp(PortableMouseEventArgs e) { }
    }
}

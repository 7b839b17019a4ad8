using DevExpress.Portable.Input;

namespace DevExpress.XtraScheduler
{
    /// <summary>
    /// The scheduler's own mouse handler service: the wheel moves the visible period a day per notch
    /// (back when turned up); presses, moves and releases select, drag and resize on the control.
    /// </summary>
    class SchedulerMouseHandlerService : IMouseHandlerService
    {
        readonly SchedulerControl control;
        public SchedulerMouseHandlerService(SchedulerControl control) { this.control = control; }
        public void OnMouseWheel(PortableMouseEventArgs e) { if (e.Delta != 0) control.Start = control.Start.AddDays(e.Delta > 0 ? -1 : 1); }
        public void OnMouseDown(PortableMouseEventArgs e) { control.HandleMouseDown(e); }
        public void OnMouseMove(PortableMouseEventArgs e) { control.HandleMouseMove(e); }
        public void OnMouseUp(PortableMouseEventArgs e) { control.HandleMouseUp(e); }
    }
}

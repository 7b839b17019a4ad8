using DevExpress.Portable.Input;

namespace DevExpress.XtraScheduler
{
    /// <summary>The scheduler's mouse handling, a service a program can wrap or replace (AddService).</summary>
    public interface IMouseHandlerService
    {
        void OnMouseWheel(PortableMouseEventArgs e);
        void OnMouseDown(PortableMouseEventArgs e);
        void OnMouseMove(PortableMouseEventArgs e);
        void OnMouseUp(PortableMouseEventArgs e);
    }
}

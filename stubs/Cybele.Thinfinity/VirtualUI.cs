// Stand-in for Cybele Thinfinity VirtualUI (not served here): only the members this project calls.
namespace Cybele.Thinfinity
{
    /// <summary>
    /// The bridge to a Thinfinity VirtualUI browser session. No VirtualUI server exists on this machine, so the
    /// program always runs as a plain desktop program: Active is false and the calls that need a session do nothing.
    /// </summary>
    public class VirtualUI
    {
        public bool Active => false;

        /// <summary>Asks the remote browser to show its on-screen keyboard; nothing to do outside a session.</summary>
        public void ShowVirtualKeyboard()
        {
            if (!Active) return;
        }
    }
}

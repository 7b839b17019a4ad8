using System.Drawing;

namespace DevExpress.Skins
{
    // Screen scale: the display's DPI over 96.
    public class DpiProvider
    {
        static readonly DpiProvider defaultProvider = new DpiProvider();
        public static DpiProvider Default { get { return defaultProvider; } }
        public float DpiScaleFactor
        {
            get
            {
                try { using (var g = Graphics.FromHwnd(System.IntPtr.Zero)) return g.DpiX / 96f; }
                catch (System.Exception) { return 1f; }
            }
        }
    }
}

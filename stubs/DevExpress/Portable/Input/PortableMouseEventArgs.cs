using System.Windows.Forms;

namespace DevExpress.Portable.Input
{
    /// <summary>A mouse event as the scheduler's mouse handler service receives it.</summary>
    public class PortableMouseEventArgs
    {
        public PortableMouseEventArgs(MouseEventArgs e) { Button = e.Button; Clicks = e.Clicks; X = e.X; Y = e.Y; Delta = e.Delta; }
        public MouseButtons Button { get; }
        public int Clicks { get; }
        public int X { get; }
        public int Y { get; }
        public int Delta { get; }
    }
}

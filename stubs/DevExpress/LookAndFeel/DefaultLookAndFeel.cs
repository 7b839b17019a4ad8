using System.ComponentModel;

namespace DevExpress.LookAndFeel
{
    // Component giving access to the program-wide look and feel.
    public class DefaultLookAndFeel : Component
    {
        public DefaultLookAndFeel() { }
        public DefaultLookAndFeel(IContainer container) { container?.Add(this); }
        public UserLookAndFeel LookAndFeel { get { return UserLookAndFeel.Default; } }
    }
}

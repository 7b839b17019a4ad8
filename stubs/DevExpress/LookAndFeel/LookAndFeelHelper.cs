using System.Windows.Forms;

namespace DevExpress.LookAndFeel
{
    // Repaints what is open after the program-wide skin changed.
    public static class LookAndFeelHelper
    {
        public static void ForceDefaultLookAndFeelChanged()
        {
            foreach (Form form in Application.OpenForms) form.Invalidate(true);
        }
    }
}

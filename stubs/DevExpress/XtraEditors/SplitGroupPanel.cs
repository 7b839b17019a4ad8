using System.ComponentModel;
using System.Windows.Forms;

namespace DevExpress.XtraEditors
{
    // One side of a SplitContainerControl.
    public class SplitGroupPanel : Panel, ISupportInitialize
    {
        public bool ShowCaption { get; set; }
        /// <summary>
        /// Not enforced in this stub. DevExpress keeps the panel at least this size when the
        /// splitter moves.
        /// </summary>
        public System.Drawing.Size MinSize { get; set; }
        public void BeginInit() { }
        public void EndInit() { }
    }
}

using System;
using System.Windows.Forms;

namespace DevExpress.XtraEditors
{
    // Save-as dialog: the Windows Forms one.
    public class XtraSaveFileDialog : IDisposable
    {
        readonly SaveFileDialog dialog = new SaveFileDialog();
        public string FileName { get { return dialog.FileName; } set { dialog.FileName = value; } }
        public string Filter { get { return dialog.Filter; } set { dialog.Filter = value; } }
        public string InitialDirectory { get { return dialog.InitialDirectory; } set { dialog.InitialDirectory = value; } }
        public DialogResult ShowDialog(IWin32Window owner) { return dialog.ShowDialog(owner); }
        public void Dispose() { dialog.Dispose(); }
    }
}

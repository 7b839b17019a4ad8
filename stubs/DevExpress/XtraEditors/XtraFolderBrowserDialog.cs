using System;
using System.Windows.Forms;
using DevExpress.Utils.CommonDialogs;

namespace DevExpress.XtraEditors
{
    // Folder picker: the Windows Forms folder browser (DialogStyle only chooses a look there).
    public class XtraFolderBrowserDialog : IDisposable
    {
        readonly FolderBrowserDialog dialog = new FolderBrowserDialog();
        public FolderBrowserDialogStyle DialogStyle { get; set; }
        public string SelectedPath { get { return dialog.SelectedPath; } set { dialog.SelectedPath = value; } }
        public DialogResult ShowDialog(IWin32Window owner) { return dialog.ShowDialog(owner); }
        public void Dispose() { dialog.Dispose(); }
    }
}

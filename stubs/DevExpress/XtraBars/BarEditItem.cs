using System;
using System.ComponentModel;
using DevExpress.XtraEditors.Repository;

namespace DevExpress.XtraBars
{
    // Editor in a bar or ribbon: the Edit repository item makes the editor; EditValue follows it.
    public class BarEditItem : BarItem, ISupportInitialize
    {
        object editValue;
        public BarEditItem() { }
        public BarEditItem(BarManager manager, RepositoryItem edit) { Manager = manager; Edit = edit; }
        public event EventHandler EditValueChanged;
        public event EventHandler ShownEditor;
        public event EventHandler HiddenEditor;
        public RepositoryItem Edit { get; set; }
        public int EditWidth { get; set; } = 100;
        public int EditHeight { get; set; }
        public bool AutoFillWidth { get; set; }
        public DevExpress.XtraEditors.Controls.TextEditStyles EditorShowMode { get; set; }
        public object EditValue
        {
            get { return editValue; }
            set { if (Equals(editValue, value)) return; editValue = value; OnChanged(); EditValueChanged?.Invoke(this, EventArgs.Empty); }
        }
        public void BeginInit() { }
        public void EndInit() { }
        internal void RaiseShown() { ShownEditor?.Invoke(this, EventArgs.Empty); }
        internal void RaiseHidden() { HiddenEditor?.Invoke(this, EventArgs.Empty); }
    }
}

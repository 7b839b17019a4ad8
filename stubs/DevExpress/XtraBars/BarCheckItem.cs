using System;

namespace DevExpress.XtraBars
{
    // Check item: using it flips Checked and raises CheckedChanged.
    public class BarCheckItem : BarItem
    {
        bool isChecked;
        public BarCheckItem() { }
        public BarCheckItem(BarManager manager, bool isChecked) { Manager = manager; this.isChecked = isChecked; }
        public event ItemClickEventHandler CheckedChanged;
        public event EventHandler BindableCheckedChanged;
        public BarItemCheckBoxVisibility CheckBoxVisibility { get; set; }
        public DevExpress.XtraEditors.Controls.CheckStyles CheckStyle { get; set; }
        public int GroupIndex { get; set; }
        public bool Checked
        {
            get { return isChecked; }
            set
            {
                if (isChecked == value) return;
                isChecked = value;
                if (value && GroupIndex > 0 && Manager != null)
                    foreach (BarItem i in Manager.Items) { var c = i as BarCheckItem; if (c != null && c != this && c.GroupIndex == GroupIndex) c.Checked = false; }
                OnChanged();
                CheckedChanged?.Invoke(this, new ItemClickEventArgs(this, null));
                BindableCheckedChanged?.Invoke(this, EventArgs.Empty);
            }
        }
        public bool BindableChecked { get { return Checked; } set { Checked = value; } }
        protected override void OnClick(BarItemLink link) { if (!(isChecked && GroupIndex > 0)) Checked = !Checked; }
    }
}

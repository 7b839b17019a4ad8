using System;

namespace DevExpress.Utils.Menu
{
    // Menu item with a check mark that flips when chosen.
    public class DXMenuCheckItem : DXMenuItem
    {
        bool isChecked;
        public DXMenuCheckItem() { }
        public DXMenuCheckItem(string caption) : base(caption) { }
        public DXMenuCheckItem(string caption, bool isChecked) : base(caption) { this.isChecked = isChecked; }
        public DXMenuCheckItem(string caption, bool isChecked, System.Drawing.Image image, EventHandler checkedChanged) : this(caption, isChecked) { Image = image; if (checkedChanged != null) CheckedChanged += checkedChanged; }
        public event EventHandler CheckedChanged;
        public bool Checked { get { return isChecked; } set { if (isChecked == value) return; isChecked = value; CheckedChanged?.Invoke(this, EventArgs.Empty); } }
        protected override void OnClick() { Checked = !Checked; base.OnClick(); }
    }
}

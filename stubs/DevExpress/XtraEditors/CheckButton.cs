using System;

namespace DevExpress.XtraEditors
{
    // Toggle button; buttons with the same GroupIndex in one parent act as a group.
    public class CheckButton : SimpleButton
    {
        bool isChecked;
        public event EventHandler CheckedChanged;
        public int GroupIndex { get; set; } = -1;
        public bool AllowAllUnchecked { get; set; }
        public bool Checked
        {
            get { return isChecked; }
            set
            {
                if (isChecked == value) return;
                isChecked = value;
                if (value && GroupIndex >= 0 && Parent != null)
                    foreach (System.Windows.Forms.Control c in Parent.Controls)
                    {
                        var o = c as CheckButton;
                        if (o != null && o != this && o.GroupIndex == GroupIndex) o.Checked = false;
                    }
                // Shows Checked as a flat button, unlike DevExpress, which draws it pressed.
                FlatStyle = value ? System.Windows.Forms.FlatStyle.Flat : System.Windows.Forms.FlatStyle.Standard;
                CheckedChanged?.Invoke(this, EventArgs.Empty);
                Invalidate();
            }
        }
        protected override void OnClick(EventArgs e)
        {
            if (!(Checked && GroupIndex >= 0 && !AllowAllUnchecked)) Checked = !Checked;
            base.OnClick(e);
        }
    }
}

using System;
using DevExpress.XtraEditors.Repository;

namespace DevExpress.XtraEditors
{
    // On/off switch; IsOn is Checked, Toggled follows each change.
    public class ToggleSwitch : CheckEdit
    {
        protected override RepositoryItem CreateRepositoryItem() { return new RepositoryItemToggleSwitch(); }
        public new RepositoryItemToggleSwitch Properties { get { return (RepositoryItemToggleSwitch)base.Properties; } }
        public event EventHandler Toggled;
        public bool IsOn { get { return Checked; } set { Checked = value; } }
        public void Toggle() { IsOn = !IsOn; }
        protected override void OnEditValueChanged() { base.OnEditValueChanged(); Toggled?.Invoke(this, EventArgs.Empty); }
        protected override void UpdateDisplay()
        {
            base.UpdateDisplay();
            if (Properties.ShowText && string.IsNullOrEmpty(Properties.Caption)) Box.Text = IsOn ? Properties.OnText : Properties.OffText;
        }
    }
}

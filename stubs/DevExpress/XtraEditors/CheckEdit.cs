using System;
using System.Windows.Forms;
using DevExpress.XtraEditors.Controls;
using DevExpress.XtraEditors.Repository;

namespace DevExpress.XtraEditors
{
    // Check Box: the value is ValueChecked/ValueUnchecked/ValueGrayed of Properties. Check boxes
    // sharing a RadioGroupIndex in one parent behave as radio buttons.
    public class CheckEdit : BaseEdit
    {
        protected readonly CheckBox Box = new CheckBox { AutoSize = false, TextAlign = System.Drawing.ContentAlignment.MiddleLeft };

        public CheckEdit()
        {
            base.EditValue = false;
            Box.Click += (s, e) => OnUserClick();
            Box.AutoCheck = false;
            Inner = Box;
            Size = new System.Drawing.Size(75, 19);
        }

        protected override RepositoryItem CreateRepositoryItem() { return new RepositoryItemCheckEdit(); }
        public new RepositoryItemCheckEdit Properties { get { return (RepositoryItemCheckEdit)base.Properties; } }
        public event EventHandler CheckedChanged { add { Properties.CheckedChanged += value; } remove { Properties.CheckedChanged -= value; } }
        public event EventHandler CheckStateChanged { add { Properties.CheckStateChanged += value; } remove { Properties.CheckStateChanged -= value; } }

        public CheckState CheckState
        {
            get { return Properties.GetStateByValue(EditValue); }
            set { EditValue = Properties.GetValueByState(value); }
        }
        public bool Checked { get { return CheckState == CheckState.Checked; } set { CheckState = value ? CheckState.Checked : CheckState.Unchecked; } }

        public override string Text { get { return Properties.Caption; } set { Properties.Caption = value; UpdateDisplay(); } }

        void OnUserClick()
        {
            if (Properties.ReadOnly) return;
            if (Properties.RadioGroupIndex >= 0) { Checked = true; return; }
            var s = CheckState;
            CheckState = s == CheckState.Checked ? CheckState.Unchecked : s == CheckState.Unchecked && Properties.AllowGrayed ? CheckState.Indeterminate : s == CheckState.Indeterminate ? CheckState.Checked : CheckState.Checked;
        }

        protected override void OnEditValueChanged()
        {
            if (Properties.RadioGroupIndex >= 0 && Checked && Parent != null)
                foreach (Control c in Parent.Controls)
                {
                    var other = c as CheckEdit;
                    if (other != null && other != this && other.Properties.RadioGroupIndex == Properties.RadioGroupIndex) other.Checked = false;
                }
            base.OnEditValueChanged();
            Properties.RaiseCheckedChanged(this);
        }

        protected override void UpdateDisplay()
        {
            Box.Text = Properties.Caption;
            Box.CheckState = CheckState;
            Box.Appearance = Appearance.Normal;
            Box.CheckAlign = Properties.GlyphAlignment == DevExpress.Utils.HorzAlignment.Far ? System.Drawing.ContentAlignment.MiddleRight : System.Drawing.ContentAlignment.MiddleLeft;
        }
    }
}

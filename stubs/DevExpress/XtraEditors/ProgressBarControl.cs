using System;
using System.Windows.Forms;
using DevExpress.XtraEditors.Repository;

namespace DevExpress.XtraEditors
{
    // Progress bar; the value (Position) lies between Properties.Minimum and Maximum.
    public class ProgressBarControl : BaseEdit
    {
        protected readonly ProgressBar Bar = new ProgressBar();
        public ProgressBarControl() { base.EditValue = 0; Inner = Bar; }
        protected override RepositoryItem CreateRepositoryItem() { return new RepositoryItemProgressBar(); }
        public new RepositoryItemProgressBar Properties { get { return (RepositoryItemProgressBar)base.Properties; } }
        public int Position
        {
            get { return EditValue == null ? Properties.Minimum : Convert.ToInt32(EditValue); }
            set { EditValue = Math.Max(Properties.Minimum, Math.Min(Properties.Maximum, value)); }
        }
        public void PerformStep() { Position += Properties.Step; }
        public void Increment(int value) { Position += value; }
        public void ResetProgress() { Position = Properties.Minimum; }
        protected override void UpdateDisplay()
        {
            Bar.Minimum = Math.Min(Properties.Minimum, Properties.Maximum);
            Bar.Maximum = Math.Max(Properties.Minimum, Properties.Maximum);
            Bar.Value = Math.Max(Bar.Minimum, Math.Min(Bar.Maximum, Position));
        }
    }
}

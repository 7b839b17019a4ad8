using System;
using System.Windows.Forms;
using DevExpress.XtraEditors.Repository;

namespace DevExpress.XtraEditors
{
    // Slider; the value is an int between Properties.Minimum and Maximum.
    public class ZoomTrackBarControl : BaseEdit
    {
        /// <summary>
        /// A plain TrackBar without ticks draws the slider, unlike DevExpress, whose zoom bar adds
        /// minus and plus buttons.
        /// </summary>
        readonly TrackBar bar = new TrackBar { TickStyle = TickStyle.None };
        public ZoomTrackBarControl() { base.EditValue = 0; Inner = bar; bar.ValueChanged += (s, e) => { if (!InDisplayUpdate) SetEditValueFromUser(bar.Value); }; }
        protected override RepositoryItem CreateRepositoryItem() { return new RepositoryItemZoomTrackBar(); }
        public new RepositoryItemZoomTrackBar Properties { get { return (RepositoryItemZoomTrackBar)base.Properties; } }
        public int Value { get { return EditValue == null ? 0 : Convert.ToInt32(EditValue); } set { EditValue = value; } }
        protected override void UpdateDisplay()
        {
            bar.Minimum = Properties.Minimum; bar.Maximum = Math.Max(Properties.Minimum, Properties.Maximum);
            bar.SmallChange = Properties.SmallChange; bar.LargeChange = Properties.LargeChange;
            if (InDisplayUpdate) return;
            InDisplayUpdate = true;
            try { bar.Value = Math.Max(bar.Minimum, Math.Min(bar.Maximum, Value)); } finally { InDisplayUpdate = false; }
        }
    }
}

using System;
using System.Drawing;
using System.Windows.Forms;
using DevExpress.XtraEditors.Repository;

namespace DevExpress.XtraEditors
{
    // Date editor: the value is a DateTime or null; the drop-down is a month calendar.
    public class DateEdit : PopupBaseEdit
    {
        MonthCalendar calendar;
        protected override RepositoryItem CreateRepositoryItem() { return new RepositoryItemDateEdit(); }
        public new RepositoryItemDateEdit Properties { get { return (RepositoryItemDateEdit)base.Properties; } }
        public event EventHandler DateTimeChanged;
        public event DevExpress.XtraEditors.Calendar.CustomDrawDayNumberCellEventHandler DrawItem { add { Properties.DrawItem += value; } remove { Properties.DrawItem -= value; } }

        public override object EditValue
        {
            get { return base.EditValue; }
            set { base.EditValue = value is DateTimeOffset ? ((DateTimeOffset)value).DateTime : value is string && !string.IsNullOrEmpty((string)value) ? Properties.ParseEditValue((string)value, base.EditValue) : value as string == "" ? null : value; }
        }

        /// The value as a date; DateTime.MinValue stands for no date.
        public DateTime DateTime
        {
            get { return EditValue is DateTime ? (DateTime)EditValue : DateTime.MinValue; }
            set { EditValue = value == DateTime.MinValue && Properties.NullDate == DateTime.MinValue ? (object)null : value; }
        }
        /// <summary>
        /// Here DateTimeOffset is typed DateTime and only mirrors DateTime, while in DevExpress
        /// this property is a System.DateTimeOffset.
        /// </summary>
        public DateTime DateTimeOffset { get { return DateTime; } set { DateTime = value; } }

        protected override void OnEditValueChanged() { base.OnEditValueChanged(); DateTimeChanged?.Invoke(this, EventArgs.Empty); }

        /// <summary>
        /// The drop-down here is a WinForms MonthCalendar set up from a few of the Properties,
        /// while DevExpress's DateEdit opens its own calendar control.
        /// </summary>
        protected override Control CreatePopupControl()
        {
            calendar = new MonthCalendar { MaxSelectionCount = 1, ShowWeekNumbers = Properties.ShowWeekNumbers, ShowToday = Properties.ShowToday, FirstDayOfWeek = (Day)(((int)Properties.FirstDayOfWeek + 6) % 7) };
            if (Properties.MinValue > calendar.MinDate) calendar.MinDate = Properties.MinValue;
            if (Properties.MaxValue < calendar.MaxDate && Properties.MaxValue > calendar.MinDate) calendar.MaxDate = Properties.MaxValue;
            var d = DateTime == DateTime.MinValue ? DateTime.Today : DateTime;
            if (d >= calendar.MinDate && d <= calendar.MaxDate) calendar.SetDate(d);
            calendar.DateSelected += (s, e) => ClosePopup();
            calendar.KeyDown += (s, e) => { if (e.KeyCode == Keys.Enter) ClosePopup(); else if (e.KeyCode == Keys.Escape) CancelPopup(); };
            calendar.Size = calendar.PreferredSize;
            return calendar;
        }

        protected override object GetPopupValue()
        {
            if (calendar == null) return EditValue;
            var t = EditValue is DateTime ? ((DateTime)EditValue).TimeOfDay : TimeSpan.Zero;
            return calendar.SelectionStart.Date + t;
        }
    }
}

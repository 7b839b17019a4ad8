using System;
using System.ComponentModel;
using System.Windows.Forms;

namespace DevExpress.XtraScheduler
{
    /// <summary>A month calendar bound to a scheduler: picking a date moves the scheduler to it.</summary>
    public class DateNavigator : MonthCalendar, ISupportInitialize
    {
        SchedulerControl scheduler;
        /// <summary>
        /// Picking a date here only moves the scheduler to it and raises SelectionChanged.
        /// </summary>
        public DateNavigator() { DateSelected += (s, e) => { scheduler?.GoToDate(e.Start); SelectionChanged?.Invoke(this, EventArgs.Empty); }; }
        public SchedulerControl SchedulerControl { get { return scheduler; } set { scheduler = value; } }
        /// <summary>
        /// Here these flags are only stored and change nothing on the calendar, unlike DevExpress,
        /// where appointment dates are shown bold.
        /// </summary>
        public bool BoldAppointmentDates { get; set; } = true;
        public bool HighlightHolidays { get; set; } = true;
        public Padding CellPadding { get; set; }
        public DateTime DateTime { get { return SelectionStart; } set { SetDate(value); } }
        public object EditValue { get { return SelectionStart; } set { if (value is DateTime d) SetDate(d); } }
        /// <summary>
        /// This hides the MonthCalendar property, so the value set here never reaches the calendar
        /// that is drawn.
        /// </summary>
        public new DayOfWeek FirstDayOfWeek { get; set; }
        public DevExpress.XtraEditors.Controls.WeekNumberRule WeekNumberRule { get; set; }
        public DevExpress.XtraEditors.Repository.RepositoryItemTimeEdit CalendarTimeProperties { get; } = new DevExpress.XtraEditors.Repository.RepositoryItemTimeEdit();
        public event EventHandler SelectionChanged;
        /// <summary>
        /// This event is never raised here.
        /// </summary>
        public event EventHandler<DevExpress.XtraEditors.Calendar.CustomDrawDayNumberCellEventArgs> CustomDrawDayNumberCell;
        public void BeginInit() { }
        public void EndInit() { }
    }
}

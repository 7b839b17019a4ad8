using System;
using System.Globalization;
using DevExpress.Utils;
using DevExpress.XtraEditors.Controls;

namespace DevExpress.XtraEditors.Repository
{
    public enum CalendarView { Default, Classic, Vista, TouchUI, Fluent }

    // Date editor settings; the value is a DateTime (or null).
    public class RepositoryItemDateEdit : RepositoryItemPopupBase
    {
        public RepositoryItemDateEdit()
        {
            DisplayFormat.FormatType = FormatType.DateTime; DisplayFormat.FormatString = "d";
            EditFormat.FormatType = FormatType.DateTime; EditFormat.FormatString = "d";
        }
        /// <summary>
        /// Setting the mask here also overwrites the DisplayFormat and EditFormat format strings.
        /// In DevExpress, setting EditMask changes only the mask and leaves DisplayFormat as it
        /// was.
        /// </summary>
        public string EditMask { get { return Mask.EditMask; } set { Mask.EditMask = value; DisplayFormat.FormatString = value; EditFormat.FormatString = value; } }
        public RepositoryItemTimeEdit CalendarTimeProperties { get; } = new RepositoryItemTimeEdit();
        public RepositoryItemTimeEdit VistaTimeProperties { get { return CalendarTimeProperties; } }
        public DefaultBoolean CalendarTimeEditing { get; set; }
        public DefaultBoolean VistaDisplayMode { get; set; }
        public DefaultBoolean VistaEditTime { get; set; }
        public CalendarView CalendarView { get; set; }
        public DateTime MinValue { get; set; } = DateTime.MinValue;
        public DateTime MaxValue { get; set; } = DateTime.MaxValue;
        public DateTime NullDate { get; set; } = DateTime.MinValue;
        public bool ShowClear { get; set; } = true;
        public bool ShowToday { get; set; } = true;
        public bool ShowWeekNumbers { get; set; }
        public WeekNumberRule WeekNumberRule { get; set; }
        public DayOfWeek FirstDayOfWeek { get; set; } = DayOfWeek.Monday;
        public bool ShowMonthHeaders { get; set; } = true;
        public event DevExpress.XtraEditors.Calendar.CustomDrawDayNumberCellEventHandler DrawItem;
        public event DevExpress.XtraEditors.Calendar.CustomDrawDayNumberCellEventHandler CustomDrawDayNumberCell;
        public override BaseEdit CreateEditor() { return new DateEdit(); }

        protected override string FormatValue(object editValue)
        {
            if (editValue is DateTime && ((DateTime)editValue) == NullDate && NullDate == DateTime.MinValue) return NullText ?? "";
            return base.FormatValue(editValue);
        }

        public override object ParseEditValue(string text, object oldValue)
        {
            if (string.IsNullOrWhiteSpace(text)) return null;
            DateTime d;
            if (!DateTime.TryParse(text, CultureInfo.CurrentCulture, DateTimeStyles.None, out d)) return oldValue;
            if (d < MinValue) d = MinValue;
            if (d > MaxValue) d = MaxValue;
            return d;
        }

        protected internal bool HasDrawHandlers { get { return DrawItem != null || CustomDrawDayNumberCell != null; } }
    }
}

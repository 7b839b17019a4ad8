using System;
using System.ComponentModel;
using System.Globalization;
using DevExpress.Data;

namespace DevExpress.XtraPivotGrid
{
    /// <summary>A field of a pivot grid: the data field it reads, its area and position, grouping and summary.</summary>
    public class PivotGridField : Component
    {
        public PivotGridField() { }
        public PivotGridField(string fieldName, PivotArea area) { FieldName = fieldName; Area = area; }
        public string Name { get; set; }
        public string FieldName { get; set; } = "";
        public string Caption { get; set; } = "";
        public PivotArea Area { get; set; }
        public int AreaIndex { get; set; } = -1;
        public bool Visible { get; set; } = true;
        public int Width { get; set; } = 100;
        public int MinWidth { get; set; }
        public string UnboundFieldName { get; set; }
        public string UnboundExpression { get; set; }
        public UnboundColumnType UnboundType { get; set; }
        public PivotGroupInterval GroupInterval { get; set; }
        public PivotSummaryType SummaryType { get; set; }
        public object Tag { get; set; }
    public bool RunningTotal { get; set; }
        public PivotGridFieldOptionsEx Options { get; } = new PivotGridFieldOptionsEx();
        public DevExpress.Utils.FormatInfo CellFormat { get; } = new DevExpress.Utils.FormatInfo();
        public DevExpress.Utils.FormatInfo ValueFormat { get; } = new DevExpress.Utils.FormatInfo();
        public string GetCaption() { return string.IsNullOrEmpty(Caption) ? FieldName : Caption; }
        public override string ToString() { return GetCaption(); }

        /// <summary>The value a row is grouped under (dates reduced to year, month, week ... per GroupInterval).</summary>
        internal object Group(object value)
        {
            if (!(value is DateTime d)) return value;
            var cal = CultureInfo.CurrentCulture.Calendar;
            switch (GroupInterval)
            {
                case PivotGroupInterval.Date: return d.Date;
                case PivotGroupInterval.DateYear: return d.Year;
                case PivotGroupInterval.DateMonth: return d.Month;
                case PivotGroupInterval.DateDay: return d.Day;
                case PivotGroupInterval.DateQuarter: return (d.Month - 1) / 3 + 1;
                case PivotGroupInterval.DateDayOfWeek: return d.DayOfWeek;
                case PivotGroupInterval.DateDayOfYear: return d.DayOfYear;
                case PivotGroupInterval.DateWeekOfYear: return cal.GetWeekOfYear(d, CalendarWeekRule.FirstFourDayWeek, DayOfWeek.Monday);
                case PivotGroupInterval.DateWeekOfMonth: return (d.Day - 1 + (int)new DateTime(d.Year, d.Month, 1).DayOfWeek) / 7 + 1;
                case PivotGroupInterval.DateMonthYear: return new DateTime(d.Year, d.Month, 1);
                default: return value;
            }
        }

        internal string FormatValue(object value) { return Format(ValueFormat.FormatString, GroupInterval == PivotGroupInterval.DateMonth && value is int m ? CultureInfo.CurrentCulture.DateTimeFormat.GetMonthName(m) : value); }
        internal string FormatCell(object value) { return Format(CellFormat.FormatString, value); }
        static string Format(string f, object value)
        {
            if (value == null) return "";
            if (string.IsNullOrEmpty(f)) return value is DateTime dt ? dt.ToShortDateString() : Convert.ToString(value, CultureInfo.CurrentCulture);
            return f.Contains("{0") ? string.Format(CultureInfo.CurrentCulture, f, value) : (value is IFormattable fm ? fm.ToString(f, CultureInfo.CurrentCulture) : value.ToString());
        }
    }
}

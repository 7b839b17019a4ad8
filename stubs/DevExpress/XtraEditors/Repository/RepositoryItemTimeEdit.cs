using System;
using System.Globalization;
using DevExpress.Utils;

namespace DevExpress.XtraEditors.Repository
{
    public enum TimeEditStyle { SpinButtons, TouchUI }

    // Time editor settings; the value is a DateTime whose time part counts.
    public class RepositoryItemTimeEdit : RepositoryItemButtonEdit
    {
        public RepositoryItemTimeEdit() { DisplayFormat.FormatType = FormatType.DateTime; DisplayFormat.FormatString = "t"; EditFormat.FormatType = FormatType.DateTime; EditFormat.FormatString = "t"; }
        /// <summary>
        /// Setting the mask also overwrites DisplayFormat.FormatString, though not EditFormat,
        /// unlike the date editor here. In DevExpress, EditMask changes only the mask.
        /// </summary>
        public string EditMask { get { return Mask.EditMask; } set { Mask.EditMask = value; DisplayFormat.FormatString = value; } }
        public TimeEditStyle TimeEditStyle { get; set; }
        public bool ShowDropDown { get; set; }
        public override BaseEdit CreateEditor() { return new TimeEdit(); }

        protected override string FormatValue(object editValue)
        {
            if (editValue is DateTime) return ((DateTime)editValue).ToString(string.IsNullOrEmpty(Mask.EditMask) ? DisplayFormat.FormatString : Mask.EditMask, CultureInfo.CurrentCulture);
            if (editValue is TimeSpan) return new DateTime(((TimeSpan)editValue).Ticks % TimeSpan.TicksPerDay).ToString(DisplayFormat.FormatString, CultureInfo.CurrentCulture);
            return base.FormatValue(editValue);
        }

        public override object ParseEditValue(string text, object oldValue)
        {
            if (string.IsNullOrWhiteSpace(text)) return null;
            DateTime d;
            if (!DateTime.TryParse(text, CultureInfo.CurrentCulture, DateTimeStyles.NoCurrentDateDefault, out d)) return oldValue;
            var baseDate = oldValue is DateTime ? ((DateTime)oldValue).Date : DateTime.MinValue.Date;
            return baseDate + d.TimeOfDay;
        }
    }
}

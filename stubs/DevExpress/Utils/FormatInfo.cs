using System;

namespace DevExpress.Utils
{
    public enum FormatType { None, Numeric, DateTime, Custom }

    // Format string and kind used to turn an edit value into display text.
    public class FormatInfo
    {
        public string FormatString { get; set; } = "";
        public FormatType FormatType { get; set; }
        public IFormatProvider Format { get; set; }

        public string GetDisplayText(object val)
        {
            if (val == null || val == DBNull.Value) return "";
            if (FormatType == FormatType.None || string.IsNullOrEmpty(FormatString)) return Convert.ToString(val);
            var f = val as IFormattable;
            try
            {
                if (f != null) return FormatString.Contains("{") ? string.Format(Format, FormatString, val) : f.ToString(FormatString, Format);
                return FormatString.Contains("{") ? string.Format(FormatString, val) : Convert.ToString(val);
            }
            catch (FormatException) { return Convert.ToString(val); } // a format that doesn't fit the value (a date format on a number): the value as it is
        }
    }
}

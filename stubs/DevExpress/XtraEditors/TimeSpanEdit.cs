using System;
using System.Globalization;
using DevExpress.XtraEditors.Repository;

namespace DevExpress.XtraEditors
{
    // Duration editor: the value is a TimeSpan.
    public class TimeSpanEdit : TextEdit
    {
        public TimeSpan TimeSpan
        {
            get { return EditValue is TimeSpan ? (TimeSpan)EditValue : TimeSpan.Zero; }
            set { EditValue = value; }
        }
        public override object EditValue
        {
            get { return base.EditValue; }
            set
            {
                TimeSpan t;
                base.EditValue = value is string && TimeSpan.TryParse((string)value, CultureInfo.CurrentCulture, out t) ? t : value;
            }
        }
    }
}

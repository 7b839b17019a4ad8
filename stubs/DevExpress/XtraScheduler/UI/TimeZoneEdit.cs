using System;
using System.ComponentModel;
using System.Linq;

namespace DevExpress.XtraScheduler.UI
{
    /// <summary>A combo box of the system's time zones; EditValue is the chosen zone id.</summary>
    public class TimeZoneEdit : DevExpress.XtraEditors.ComboBoxEdit
    {
        public TimeZoneEdit()
        {
            foreach (var z in TimeZoneInfo.GetSystemTimeZones()) Properties.Items.Add(z.Id);
        }
        public string TimeZoneId { get { return EditValue as string; } set { EditValue = value; } }
    }
}

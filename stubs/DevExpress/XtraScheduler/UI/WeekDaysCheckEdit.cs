using System;
using System.ComponentModel;
using System.Windows.Forms;

namespace DevExpress.XtraScheduler.UI
{
    /// <summary>Seven check boxes, one per weekday; WeekDays holds the checked days.</summary>
    public class WeekDaysCheckEdit : UserControl
    {
        readonly CheckBox[] boxes = new CheckBox[7];
        static readonly WeekDays[] order = { WeekDays.Monday, WeekDays.Tuesday, WeekDays.Wednesday, WeekDays.Thursday, WeekDays.Friday, WeekDays.Saturday, WeekDays.Sunday };
        bool setting;
        public WeekDaysCheckEdit()
        {
            var panel = new FlowLayoutPanel { Dock = DockStyle.Fill, WrapContents = true };
            for (int i = 0; i < 7; i++)
            {
                boxes[i] = new CheckBox { Text = System.Globalization.CultureInfo.CurrentCulture.DateTimeFormat.GetAbbreviatedDayName((System.DayOfWeek)((i + 1) % 7)), AutoSize = true };
                boxes[i].CheckedChanged += (s, e) => { if (!setting) WeekDaysChanged?.Invoke(this, EventArgs.Empty); };
                panel.Controls.Add(boxes[i]);
            }
            Controls.Add(panel);
        }
        public DevExpress.Utils.AppearanceObject Appearance { get; } = new DevExpress.Utils.AppearanceObject();
        public event EventHandler WeekDaysChanged;
        public WeekDays WeekDays
        {
            get { WeekDays d = 0; for (int i = 0; i < 7; i++) if (boxes[i].Checked) d |= order[i]; return d; }
            set { setting = true; try { for (int i = 0; i < 7; i++) boxes[i].Checked = (value & order[i]) != 0; } finally { setting = false; } WeekDaysChanged?.Invoke(this, EventArgs.Empty); }
        }
    }
}

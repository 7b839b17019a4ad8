using System;
using System.ComponentModel;
using System.Collections.ObjectModel;

namespace DevExpress.XtraScheduler
{
    /// <summary>Labels appointments can carry; a new storage holds a set of label colours (0: none), as the
    /// unit's year board colours its bars by label.</summary>
    public class AppointmentLabelCollection : Collection<object>
    {
        public AppointmentLabelCollection()
        {
            foreach (var c in new[] { System.Drawing.Color.White, System.Drawing.Color.Salmon, System.Drawing.Color.LightSkyBlue, System.Drawing.Color.LightGreen,
                System.Drawing.Color.Khaki, System.Drawing.Color.Plum, System.Drawing.Color.Orange, System.Drawing.Color.Turquoise, System.Drawing.Color.Pink,
                System.Drawing.Color.Wheat, System.Drawing.Color.LightGray })
                Add(c);
        }
    }
}

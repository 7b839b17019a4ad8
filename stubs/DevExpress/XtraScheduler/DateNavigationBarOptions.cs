using System;
using System.ComponentModel;

namespace DevExpress.XtraScheduler
{
    /// <summary>The date navigation bar above a scheduler.</summary>
    public class DateNavigationBarOptions
    {
        public bool Visible { get; set; } = true;
    }
}

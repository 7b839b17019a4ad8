using System;
using System.ComponentModel;

namespace DevExpress.XtraScheduler
{
    /// <summary>Days of the week as flags.</summary>
    [Flags] public enum WeekDays { Sunday = 1, Monday = 2, Tuesday = 4, Wednesday = 8, Thursday = 16, Friday = 32, Saturday = 64, WeekendDays = 65, WorkDays = 62, EveryDay = 127 }
}

using System;
using System.ComponentModel;

namespace DevExpress.XtraScheduler
{
    /// <summary>First day of the week.</summary>
    public enum FirstDayOfWeek { System, Sunday, Monday, Tuesday, Wednesday, Thursday, Friday, Saturday }
}

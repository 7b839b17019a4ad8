using System;
using System.ComponentModel;
using System.Collections.ObjectModel;

namespace DevExpress.XtraScheduler
{
    /// <summary>The working days of a scheduler.</summary>
    public class WorkDaysCollection : Collection<WeekDays>
    {
    }
}

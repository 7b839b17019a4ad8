using System;
using System.ComponentModel;
using System.Collections.ObjectModel;

namespace DevExpress.XtraScheduler
{
    /// <summary>The time rulers of a day view.</summary>
    public class TimeRulerCollection : Collection<TimeRuler>
    {
    }
}

using System;
using System.ComponentModel;
using System.Collections.ObjectModel;

namespace DevExpress.XtraScheduler
{
    /// <summary>Colours used for resources.</summary>
    public class SchedulerColorSchemaCollection : Collection<System.Drawing.Color>
    {
    }
}

using System;
using System.ComponentModel;

namespace DevExpress.XtraScheduler.Reporting
{
    /// <summary>A week print view.</summary>
    public class ReportWeekView : ReportViewBase
    {
    }
}

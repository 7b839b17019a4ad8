using System;
using System.ComponentModel;

namespace DevExpress.XtraScheduler.Reporting
{
    /// <summary>A month print view.</summary>
    public class ReportMonthView : ReportViewBase
    {
    }
}

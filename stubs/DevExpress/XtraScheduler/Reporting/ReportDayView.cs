using System;
using System.ComponentModel;

namespace DevExpress.XtraScheduler.Reporting
{
    /// <summary>A day print view.</summary>
    public class ReportDayView : ReportViewBase
    {
    }
}

using System;
using System.ComponentModel;

namespace DevExpress.XtraScheduler.Reporting
{
    /// <summary>A timeline print view.</summary>
    public class ReportTimelineView : ReportViewBase
    {
    }
}

using System;
using System.ComponentModel;
using System.Collections.ObjectModel;

namespace DevExpress.XtraScheduler.Reporting
{
    /// <summary>The print views of a scheduler report.</summary>
    public class ReportViewCollection : Collection<ReportViewBase>
    {
        public void AddRange(ReportViewBase[] views) { foreach (var v in views) Add(v); }
    }
}

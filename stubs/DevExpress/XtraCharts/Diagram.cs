using System;
using System.ComponentModel;

namespace DevExpress.XtraCharts
{
    /// <summary>The plot area of a chart.</summary>
    public class Diagram : ISupportInitialize
    {
        // Designer code brackets its settings with these; nothing waits for them.
        public void BeginInit() { }
        public void EndInit() { }
    }
}

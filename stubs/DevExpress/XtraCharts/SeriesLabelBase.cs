using System;
using System.ComponentModel;

namespace DevExpress.XtraCharts
{
    /// <summary>How point labels show.</summary>
    public class SeriesLabelBase
    {
        public string TextPattern { get; set; } = "";
        public ResolveOverlappingMode ResolveOverlappingMode { get; set; }
        public bool Visible { get; set; } = true;
    }
}

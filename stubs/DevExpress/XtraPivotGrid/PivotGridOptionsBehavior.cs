using System;
using System.ComponentModel;

namespace DevExpress.XtraPivotGrid
{
    /// <summary>Behaviour of a pivot grid.</summary>
    public class PivotGridOptionsBehavior
    {
        public bool ApplyBestFitOnFieldDragging { get; set; }
    }
}

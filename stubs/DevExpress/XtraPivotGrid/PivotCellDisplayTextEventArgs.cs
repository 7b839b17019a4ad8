using System;
using System.ComponentModel;

namespace DevExpress.XtraPivotGrid
{
    /// <summary>A summary cell about to be shown; handlers may replace DisplayText.</summary>
    public class PivotCellDisplayTextEventArgs : EventArgs
    {
        public PivotCellDisplayTextEventArgs(PivotGridField dataField, object value, string displayText) { DataField = dataField; Value = value; DisplayText = displayText; }
        public PivotGridField DataField { get; private set; }
        public object Value { get; private set; }
        public string DisplayText { get; set; }
    }
}

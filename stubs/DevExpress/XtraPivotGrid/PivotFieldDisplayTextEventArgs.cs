using System;
using System.ComponentModel;

namespace DevExpress.XtraPivotGrid
{
    /// <summary>A field value about to be shown; handlers may replace DisplayText.</summary>
    public class PivotFieldDisplayTextEventArgs : EventArgs
    {
        public PivotFieldDisplayTextEventArgs(PivotGridField field, object value, string displayText) { Field = field; Value = value; DisplayText = displayText; }
        public PivotGridField Field { get; private set; }
        public object Value { get; private set; }
        public string DisplayText { get; set; }
        public bool IsColumn { get { return Field != null && Field.Area == PivotArea.ColumnArea; } }
    }
}

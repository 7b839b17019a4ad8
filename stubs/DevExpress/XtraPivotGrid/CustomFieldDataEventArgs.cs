using System;
using System.ComponentModel;
using DevExpress.Data;

namespace DevExpress.XtraPivotGrid
{
    /// <summary>Asks for the value of an unbound field in a data source row.</summary>
    public class CustomFieldDataEventArgs : EventArgs
    {
        readonly object row;
        public CustomFieldDataEventArgs(PivotGridField field, int listSourceRowIndex, object row) { Field = field; ListSourceRowIndex = listSourceRowIndex; this.row = row; }
        public PivotGridField Field { get; private set; }
        public int ListSourceRowIndex { get; private set; }
        public object Value { get; set; }
        public object GetListSourceColumnValue(string columnName) { return DataValues.Get(row, columnName); }
    }
}

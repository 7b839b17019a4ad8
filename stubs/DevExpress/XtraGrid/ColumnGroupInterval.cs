using System;
using System.ComponentModel;

namespace DevExpress.XtraGrid
{
    /// <summary>How a column groups its values.</summary>
    public enum ColumnGroupInterval { Default, Value, Date, DateMonth, DateYear, DateRange, Alphabetical, DisplayText }
}

using System;
using System.ComponentModel;

namespace DevExpress.Data
{
    /// <summary>Value type of an unbound column; Bound means the column reads its field.</summary>
    public enum UnboundColumnType { Bound, Integer, Decimal, DateTime, String, Boolean, Object }
}

using System;
using System.ComponentModel;

namespace DevExpress.XtraScheduler
{
    /// <summary>Type of a custom field.</summary>
    public enum FieldValueType { None, Object, Integer, Decimal, DateTime, String, Boolean }
}

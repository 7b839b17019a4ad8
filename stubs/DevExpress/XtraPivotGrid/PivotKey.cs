using System;
using System.Collections.Generic;
using System.Linq;
using DevExpress.Data.Filtering;

namespace DevExpress.XtraPivotGrid
{
    /// <summary>The values of the row (or column) fields that identify a pivot line.</summary>
    internal class PivotKey : IEquatable<PivotKey>
    {
        public PivotKey(IEnumerable<object> values) { Values = values.ToArray(); }
        public object[] Values { get; private set; }
        public bool Equals(PivotKey other) { return other != null && Values.SequenceEqual(other.Values); }
        public override bool Equals(object obj) { return Equals(obj as PivotKey); }
        public override int GetHashCode() { return Values.Aggregate(17, (h, v) => h * 31 + (v?.GetHashCode() ?? 0)); }
        internal static readonly IComparer<PivotKey> Comparer = Comparer<PivotKey>.Create((a, b) =>
        {
            for (int i = 0; i < Math.Min(a.Values.Length, b.Values.Length); i++) { int c = CriteriaOperator.Cmp(a.Values[i], b.Values[i]); if (c != 0) return c; }
            return a.Values.Length.CompareTo(b.Values.Length);
        });
    }
}

using System;
using System.Collections.Generic;
using System.Linq;
using DevExpress.Data.Filtering;

namespace DevExpress.XtraPivotGrid
{
    /// <summary>Computed pivot: the row and column value combinations and the summaries of each data field per cell and total.</summary>
    internal class PivotResult
    {
        readonly Dictionary<Tuple<PivotKey, PivotKey>, List<object>[]> cells = new Dictionary<Tuple<PivotKey, PivotKey>, List<object>[]>();
        readonly List<PivotKey> rowKeys = new List<PivotKey>(), colKeys = new List<PivotKey>();
        static readonly PivotKey Total = new PivotKey(new object[0]);

        internal PivotResult(List<PivotGridField> rowFields, List<PivotGridField> columnFields, List<PivotGridField> dataFields)
        { RowFields = rowFields; ColumnFields = columnFields; DataFields = dataFields; }

        public List<PivotGridField> RowFields { get; private set; }
        public List<PivotGridField> ColumnFields { get; private set; }
        public List<PivotGridField> DataFields { get; private set; }
        public IList<PivotKey> RowKeys { get { return rowKeys.OrderBy(k => k, PivotKey.Comparer).ToList(); } }
        public IList<PivotKey> ColumnKeys { get { return colKeys.OrderBy(k => k, PivotKey.Comparer).ToList(); } }

        internal void Add(PivotKey row, PivotKey col, object[] values)
        {
            if (!rowKeys.Contains(row)) rowKeys.Add(row);
            if (!colKeys.Contains(col)) colKeys.Add(col);
            // With an area empty its key is the total's key: a cell and its total are then one cell, counted once.
            foreach (var k in new[] { Tuple.Create(row, col), Tuple.Create(row, Total), Tuple.Create(Total, col), Tuple.Create(Total, Total) }.Distinct())
            {
                List<object>[] c;
                if (!cells.TryGetValue(k, out c)) { c = DataFields.Select(_ => new List<object>()).ToArray(); cells[k] = c; }
                for (int i = 0; i < values.Length; i++) c[i].Add(values[i]);
            }
        }

        /// <summary>Summary of a data field for a row and column combination; null keys mean the grand total.</summary>
        public object GetCellValue(PivotKey row, PivotKey col, int dataIndex)
        {
            List<object>[] c;
            if (!cells.TryGetValue(Tuple.Create(row ?? Total, col ?? Total), out c)) return null;
            return Summarize(DataFields[dataIndex].SummaryType, c[dataIndex]);
        }

        static object Summarize(PivotSummaryType type, List<object> values)
        {
            var present = values.Where(v => v != null && !(v is DBNull)).ToList();
            switch (type)
            {
                case PivotSummaryType.Count: return present.Count;
                case PivotSummaryType.Min: return present.Count == 0 ? null : present.OrderBy(v => v, Comparer<object>.Create(CriteriaOperator.Cmp)).First();
                case PivotSummaryType.Max: return present.Count == 0 ? null : present.OrderBy(v => v, Comparer<object>.Create(CriteriaOperator.Cmp)).Last();
                case PivotSummaryType.Average: return present.Count == 0 ? null : (object)(present.Sum(v => Convert.ToDecimal(v)) / present.Count);
                default: return present.Count == 0 ? null : (object)present.Sum(v => Convert.ToDecimal(v));
            }
        }
    }
}

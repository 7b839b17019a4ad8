/*
 * Keeps no list of its own, unlike DevExpress. Each read rebuilds the items from the view's sorted
 * columns, ordered by SortIndex, and Add writes SortIndex and SortOrder onto the column.
 */
using System.Collections.Generic;
using System.Linq;
using DevExpress.Data;
using DevExpress.XtraGrid.Views.Base;

namespace DevExpress.XtraGrid.Columns
{
    /// <summary>The sorted (and grouped) columns of a view; changes apply the sorting to the columns.</summary>
    public class GridColumnSortInfoCollection : IEnumerable<GridColumnSortInfo>
    {
        readonly ColumnView view;
        public GridColumnSortInfoCollection(ColumnView view) { this.view = view; }

        List<GridColumnSortInfo> Items()
        {
            return view.Columns.Where(c => c.SortOrder != ColumnSortOrder.None).OrderBy(c => c.SortIndex)
                .Select(c => new GridColumnSortInfo(c, c.SortOrder)).ToList();
        }
        public int Count { get { return Items().Count; } }
        public GridColumnSortInfo this[int index] { get { return Items()[index]; } }
        public void Clear() { view.BeginUpdate(); foreach (var c in view.Columns) { c.SortIndex = -1; c.GroupIndex = -1; } view.EndUpdate(); }
        public void Add(GridColumnSortInfo info) { info.Column.SortIndex = Count; info.Column.SortOrder = info.SortOrder; }
        public void Add(GridColumn column, ColumnSortOrder order) { Add(new GridColumnSortInfo(column, order)); }
        public void AddRange(GridColumnSortInfo[] infos) { view.BeginUpdate(); foreach (var i in infos) Add(i); view.EndUpdate(); }
        public void ClearAndAddRange(GridColumnSortInfo[] infos, int groupCount = 0)
        {
            view.BeginUpdate();
            foreach (var c in view.Columns) { c.SortIndex = -1; c.GroupIndex = -1; }
            for (int i = 0; i < infos.Length; i++) { Add(infos[i]); if (i < groupCount) infos[i].Column.GroupIndex = i; }
            view.EndUpdate();
        }
        public IEnumerator<GridColumnSortInfo> GetEnumerator() { return Items().GetEnumerator(); }
        System.Collections.IEnumerator System.Collections.IEnumerable.GetEnumerator() { return GetEnumerator(); }
    }
}

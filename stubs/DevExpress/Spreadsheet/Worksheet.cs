using System;
using System.Collections;
using System.Collections.Generic;
using System.Linq;

namespace DevExpress.Spreadsheet
{
    // A named grid of cell values.
    public class Worksheet
    {
        internal readonly List<List<object>> Rows = new List<List<object>>();
        internal Worksheet(string name) { Name = name; }
        public string Name { get; set; }
        public Cell this[int row, int column] => new Cell(this, row, column);
        public Cell Cells(int row, int column) => new Cell(this, row, column);
        public int RowCount => Rows.Count;
        public int ColumnCount => Rows.Count == 0 ? 0 : Rows.Max(r => r.Count);
        public event EventHandler Changed;

        public object GetValue(int row, int column) => row < Rows.Count && column < Rows[row].Count ? Rows[row][column] : null;
        public void SetValue(int row, int column, object value)
        {
            while (Rows.Count <= row) Rows.Add(new List<object>());
            var r = Rows[row];
            while (r.Count <= column) r.Add(null);
            r[column] = value;
            Changed?.Invoke(this, EventArgs.Empty);
        }

        // Puts a two-dimensional array, a one-dimensional array (as a row) or a list of rows at the given cell.
        public void Import(Array values, int firstRowIndex, int firstColumnIndex)
        {
            if (values.Rank == 2)
            {
                for (int i = 0; i <= values.GetUpperBound(0); i++)
                    for (int j = 0; j <= values.GetUpperBound(1); j++) SetValue(firstRowIndex + i, firstColumnIndex + j, values.GetValue(i, j));
            }
            else Import(values, firstRowIndex, firstColumnIndex, false);
        }
        public void Import(IEnumerable values, int firstRowIndex, int firstColumnIndex, bool isVertical)
        {
            int k = 0;
            foreach (var v in values) { if (isVertical) SetValue(firstRowIndex + k, firstColumnIndex, v); else SetValue(firstRowIndex, firstColumnIndex + k, v); k++; }
        }
        public void Clear() { Rows.Clear(); Changed?.Invoke(this, EventArgs.Empty); }
    }
}

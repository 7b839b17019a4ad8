using System.Collections;
using System.Collections.Generic;
using System.Linq;

namespace DevExpress.XtraReports.UI
{
    // The cells of a row: a view on the row's controls.
    public class XRTableCellCollection : IEnumerable<XRTableCell>
    {
        readonly XRTableRow row;
        public XRTableCellCollection(XRTableRow row) { this.row = row; }
        public int Count => row.Controls.OfType<XRTableCell>().Count();
        public XRTableCell this[int index] => row.Controls.OfType<XRTableCell>().ElementAt(index);
        public XRTableCell this[string name] => row.Controls.OfType<XRTableCell>().FirstOrDefault(c => c.Name == name);
        public void Add(XRTableCell cell) => row.Controls.Add(cell);
        public void AddRange(XRTableCell[] cells) { foreach (var c in cells) row.Controls.Add(c); }
        public void Insert(int index, XRTableCell cell) => row.Controls.Insert(index, cell);
        public void Remove(XRTableCell cell) => row.Controls.Remove(cell);
        public IEnumerator<XRTableCell> GetEnumerator() => row.Controls.OfType<XRTableCell>().GetEnumerator();
        IEnumerator IEnumerable.GetEnumerator() => GetEnumerator();
    }
}

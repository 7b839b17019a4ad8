using System.Collections;
using System.Collections.Generic;
using System.Linq;

namespace DevExpress.XtraReports.UI
{
    // The rows of a table: a view on the table's controls.
    public class XRTableRowCollection : IEnumerable<XRTableRow>
    {
        readonly XRTable table;
        public XRTableRowCollection(XRTable table) { this.table = table; }
        public int Count => table.Controls.OfType<XRTableRow>().Count();
        public XRTableRow this[int index] => table.Controls.OfType<XRTableRow>().ElementAt(index);
        public void Add(XRTableRow row) => table.Controls.Add(row);
        public void AddRange(XRTableRow[] rows) { foreach (var r in rows) table.Controls.Add(r); }
        public IEnumerator<XRTableRow> GetEnumerator() => table.Controls.OfType<XRTableRow>().GetEnumerator();
        IEnumerator IEnumerable.GetEnumerator() => GetEnumerator();
    }
}

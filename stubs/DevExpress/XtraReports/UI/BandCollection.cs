using System.Collections;
using System.Collections.Generic;
using System.Linq;

namespace DevExpress.XtraReports.UI
{
    // The bands of a report: a view on its controls.
    public class BandCollection : IEnumerable<Band>
    {
        readonly XtraReportBase report;
        public BandCollection(XtraReportBase report) { this.report = report; }
        public int Count => report.Controls.OfType<Band>().Count();
        public Band this[int index] => report.Controls.OfType<Band>().ElementAt(index);
        public Band this[string name] => report.Controls.OfType<Band>().FirstOrDefault(b => b.Name == name);
        public T GetBandByType<T>() where T : Band => report.Controls.OfType<T>().FirstOrDefault();
        public void Add(Band band) => report.Controls.Add(band);
        public void AddRange(Band[] bands) { foreach (var b in bands) report.Controls.Add(b); }
        public void Remove(Band band) => report.Controls.Remove(band);
        public IEnumerator<Band> GetEnumerator() => report.Controls.OfType<Band>().GetEnumerator();
        IEnumerator IEnumerable.GetEnumerator() => GetEnumerator();
    }
}

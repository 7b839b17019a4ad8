using System;
using System.ComponentModel;
using System.Collections.ObjectModel;
using System.Linq;

namespace DevExpress.XtraCharts
{
    /// <summary>The series of a chart.</summary>
    public class SeriesCollection : Collection<Series>
    {
        readonly object owner;
        public SeriesCollection(object owner) { this.owner = owner; }
        public Series this[string name] { get { return this.FirstOrDefault(s => s.Name == name); } }
        public Series Add(string name, ViewType viewType) { var s = new Series(name, viewType); Add(s); return s; }
        public void AddRange(Series[] series) { foreach (var s in series) Add(s); }
    }
}

using System.Collections.ObjectModel;
using System.Linq;

namespace DevExpress.Spreadsheet
{
    public class WorksheetCollection : Collection<Worksheet>
    {
        public Worksheet this[string name] => this.FirstOrDefault(s => s.Name == name);
        public Worksheet Add(string name) { var s = new Worksheet(name); Add(s); return s; }
        public Worksheet Add() => Add("Sheet" + (Count + 1));
        public Worksheet ActiveWorksheet => Count > 0 ? this[0] : null;
    }
}

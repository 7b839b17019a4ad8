using System.Collections.ObjectModel;
using System.Linq;

namespace DevExpress.XtraReports.UI
{
    public class CalculatedFieldCollection : Collection<CalculatedField>
    {
        public CalculatedField this[string name] => this.FirstOrDefault(f => f.Name == name);
        public void AddRange(CalculatedField[] fields) { foreach (var f in fields) Add(f); }
    }
}

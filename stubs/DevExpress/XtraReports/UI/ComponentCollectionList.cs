using System.Collections.ObjectModel;
using System.ComponentModel;

namespace DevExpress.XtraReports.UI
{
    // Components a report keeps beside its controls (data sources).
    public class ComponentCollectionList : Collection<IComponent>
    {
        public void AddRange(IComponent[] items) { foreach (var c in items) Add(c); }
    }
}

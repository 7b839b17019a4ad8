using System.Collections.ObjectModel;
using System.Linq;

namespace DevExpress.XtraReports.UI
{
    public class ExpressionBindingCollection : Collection<ExpressionBinding>
    {
        public void AddRange(ExpressionBinding[] items) { foreach (var b in items) Add(b); }
        public ExpressionBinding this[string propertyName] => this.LastOrDefault(b => b.PropertyName == propertyName);
    }
}

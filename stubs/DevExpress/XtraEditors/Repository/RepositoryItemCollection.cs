using System.Collections.Generic;
using System.Linq;

namespace DevExpress.XtraEditors.Repository
{
    public class RepositoryItemCollection : List<RepositoryItem>
    {
        public RepositoryItem this[string name] { get { return this.FirstOrDefault(r => r.Name == name); } }
        public new void AddRange(IEnumerable<RepositoryItem> items) { foreach (var i in items) if (!Contains(i)) Add(i); }
    }
}

using System.Collections.Generic;
using System.Linq;

namespace DevExpress.XtraEditors.Repository
{
    public class RepositoryItemCollection : List<RepositoryItem>
    {
        public RepositoryItem this[string name] { get { return this.FirstOrDefault(r => r.Name == name); } }
        /// Adds a new repository item for an editor name ("CheckEdit" makes a RepositoryItemCheckEdit).
        public RepositoryItem Add(string editorName)
        {
            // Only prefixes the name, so "ComboBoxEdit" falls back to a RepositoryItemTextEdit
            // here, whereas DevExpress gives a RepositoryItemComboBox.
            var t = typeof(RepositoryItem).Assembly.GetType("DevExpress.XtraEditors.Repository.RepositoryItem" + editorName);
            var item = t == null ? new RepositoryItemTextEdit() : (RepositoryItem)System.Activator.CreateInstance(t);
            Add(item);
            return item;
        }
        public new void AddRange(IEnumerable<RepositoryItem> items) { foreach (var i in items) if (!Contains(i)) Add(i); }
    }
}

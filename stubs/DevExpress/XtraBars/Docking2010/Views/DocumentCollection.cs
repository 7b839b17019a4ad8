using System;
using System.Collections.ObjectModel;

namespace DevExpress.XtraBars.Docking2010.Views
{
    public class DocumentCollection : Collection<BaseDocument>
    {
        internal event Action<BaseDocument> Added;
        internal event Action<BaseDocument> Removed;
        public void AddRange(BaseDocument[] documents) { foreach (var d in documents) Add(d); }
        protected override void InsertItem(int index, BaseDocument item) { if (Contains(item)) return; base.InsertItem(index, item); Added?.Invoke(item); }
        protected override void RemoveItem(int index) { var d = this[index]; base.RemoveItem(index); Removed?.Invoke(d); }
        protected override void ClearItems() { while (Count > 0) RemoveItem(Count - 1); }
    }
}

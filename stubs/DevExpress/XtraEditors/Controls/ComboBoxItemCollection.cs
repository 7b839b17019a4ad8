using System;
using System.Collections;
using System.Collections.Generic;

namespace DevExpress.XtraEditors.Controls
{
    // Items of a combo box; any objects, shown by their text.
    public class ComboBoxItemCollection : CollectionBase
    {
        int updating;
        public event EventHandler CollectionChanged;
        public object this[int index] { get { return List[index]; } set { List[index] = value; } }
        public int Add(object item) { return List.Add(item); }
        public void AddRange(object[] items) { BeginUpdate(); foreach (var i in items) List.Add(i); EndUpdate(); }
        public void AddRange(ICollection items) { BeginUpdate(); foreach (var i in items) List.Add(i); EndUpdate(); }
        public void Insert(int index, object item) { List.Insert(index, item); }
        public void Remove(object item) { List.Remove(item); }
        public bool Contains(object item) { return List.Contains(item); }
        public int IndexOf(object item) { return List.IndexOf(item); }
        public void BeginUpdate() { updating++; }
        public void EndUpdate() { if (--updating == 0) OnChanged(); }
        protected override void OnInsertComplete(int index, object value) { if (updating == 0) OnChanged(); }
        protected override void OnRemoveComplete(int index, object value) { if (updating == 0) OnChanged(); }
        protected override void OnSetComplete(int index, object oldValue, object newValue) { if (updating == 0) OnChanged(); }
        protected override void OnClearComplete() { if (updating == 0) OnChanged(); }
        void OnChanged() { CollectionChanged?.Invoke(this, EventArgs.Empty); }
        public IEnumerable<object> Items { get { foreach (var i in List) yield return i; } }
    }
}

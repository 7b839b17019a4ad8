using System.Collections.ObjectModel;

namespace DevExpress.XtraEditors
{
    public class NavigatorCustomButtons : Collection<NavigatorCustomButton>
    {
        internal event System.EventHandler Changed;
        public void AddRange(NavigatorCustomButton[] buttons) { foreach (var b in buttons) Add(b); }
        protected override void InsertItem(int index, NavigatorCustomButton item) { base.InsertItem(index, item); Changed?.Invoke(this, System.EventArgs.Empty); }
    }
}

using System.Collections.Generic;

namespace DevExpress.XtraEditors
{
    // The standard and custom buttons of a navigator.
    public class NavigatorButtons
    {
        public NavigatorButtons()
        {
            First = new NavigatorButtonBase(NavigatorButtonType.First); PrevPage = new NavigatorButtonBase(NavigatorButtonType.PrevPage);
            Prev = new NavigatorButtonBase(NavigatorButtonType.Prev); Next = new NavigatorButtonBase(NavigatorButtonType.Next);
            NextPage = new NavigatorButtonBase(NavigatorButtonType.NextPage); Last = new NavigatorButtonBase(NavigatorButtonType.Last);
            Append = new NavigatorButtonBase(NavigatorButtonType.Append); Remove = new NavigatorButtonBase(NavigatorButtonType.Remove);
            Edit = new NavigatorButtonBase(NavigatorButtonType.Edit); EndEdit = new NavigatorButtonBase(NavigatorButtonType.EndEdit);
            CancelEdit = new NavigatorButtonBase(NavigatorButtonType.CancelEdit);
        }
        public NavigatorButtonBase First { get; private set; }
        public NavigatorButtonBase PrevPage { get; private set; }
        public NavigatorButtonBase Prev { get; private set; }
        public NavigatorButtonBase Next { get; private set; }
        public NavigatorButtonBase NextPage { get; private set; }
        public NavigatorButtonBase Last { get; private set; }
        public NavigatorButtonBase Append { get; private set; }
        public NavigatorButtonBase Remove { get; private set; }
        public NavigatorButtonBase Edit { get; private set; }
        public NavigatorButtonBase EndEdit { get; private set; }
        public NavigatorButtonBase CancelEdit { get; private set; }
        public NavigatorCustomButtons CustomButtons { get; } = new NavigatorCustomButtons();
        public object ImageList { get; set; }
        public IEnumerable<NavigatorButtonBase> All
        {
            get
            {
                foreach (var b in new[] { First, PrevPage, Prev, Next, NextPage, Last, Append, Remove, Edit, EndEdit, CancelEdit }) yield return b;
                foreach (var b in CustomButtons) yield return b;
            }
        }
    }
}

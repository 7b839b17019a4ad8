using System;
using System.ComponentModel;

namespace DevExpress.XtraBars.Ribbon
{
    // A tab of the ribbon holding groups.
    public class RibbonPage : Component
    {
        bool visible = true;
        string text = "";
        public RibbonPage() { Groups = new RibbonPageGroupCollection(this); Groups.Changed += (s, e) => OnChanged(); }
        public RibbonPage(string text) : this() { Text = text; }
        internal event EventHandler Changed;
        public string Name { get; set; }
        public string Text { get { return text; } set { text = value ?? ""; OnChanged(); } }
        public bool Visible { get { return visible; } set { visible = value; OnChanged(); } }
        public RibbonPageGroupCollection Groups { get; private set; }
        public BarItemImageOptions ImageOptions { get; } = new BarItemImageOptions();
        /// How groups shrink when the ribbon is narrow; held, not applied.
        public System.Collections.Generic.List<ReduceOperation> ReduceOperations { get; } = new System.Collections.Generic.List<ReduceOperation>();
        public object Tag { get; set; }
        public string KeyTip { get; set; }
        public RibbonControl Ribbon { get; internal set; }
        public RibbonPageCategory Category { get; internal set; }
        void OnChanged() { Changed?.Invoke(this, EventArgs.Empty); }
    }
}

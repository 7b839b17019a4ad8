using System;
using System.ComponentModel;

namespace DevExpress.XtraBars.Ribbon
{
    // A captioned group of item links on a ribbon page.
    public class RibbonPageGroup : Component
    {
        bool visible = true;
        string text = "";
        public RibbonPageGroup() { ItemLinks = new BarItemLinkCollection(this); ItemLinks.CollectionChanged += (s, e) => OnChanged(); }
        public RibbonPageGroup(string text) : this() { Text = text; }
        internal event EventHandler Changed;
        public event RibbonPageGroupEventHandler CaptionButtonClick;
        public string Name { get; set; }
        public string Text { get { return text; } set { text = value ?? ""; OnChanged(); } }
        public bool Visible { get { return visible; } set { visible = value; OnChanged(); } }
        public BarItemLinkCollection ItemLinks { get; private set; }
        public bool ShowCaptionButton { get; set; } = true;
        public DevExpress.Utils.DefaultBoolean CaptionButtonVisible { get; set; }
        public bool AllowTextClipping { get; set; } = true;
        public RibbonPageGroupState State { get; set; }
        public BarItemImageOptions ImageOptions { get; } = new BarItemImageOptions();
        public object Tag { get; set; }
        public string KeyTip { get; set; }
        public RibbonPage Page { get; internal set; }
        void OnChanged() { Changed?.Invoke(this, EventArgs.Empty); }
        /// <summary>
        /// No caption button is drawn in this stub, so CaptionButtonClick fires only through this
        /// call, whereas DevExpress raises it when the group's caption button is clicked.
        /// </summary>
        public void PerformCaptionButtonClick() { CaptionButtonClick?.Invoke(this, new RibbonPageGroupEventArgs(this)); }
    }

    public class RibbonPageGroupEventArgs : EventArgs
    {
        public RibbonPageGroupEventArgs(RibbonPageGroup group) { PageGroup = group; }
        public RibbonPageGroup PageGroup { get; private set; }
    }
    public delegate void RibbonPageGroupEventHandler(object sender, RibbonPageGroupEventArgs e);
}

using System;

namespace DevExpress.XtraTab.ViewInfo
{
    public class CustomHeaderButtonEventArgs : EventArgs
    {
        public CustomHeaderButtonEventArgs(DevExpress.XtraTab.Buttons.CustomHeaderButton button, XtraTabPage page) { Button = button; ActivePage = page; }
        public DevExpress.XtraTab.Buttons.CustomHeaderButton Button { get; private set; }
        public XtraTabPage ActivePage { get; private set; }
    }
    public delegate void CustomHeaderButtonEventHandler(object sender, CustomHeaderButtonEventArgs e);

    public class ClosePageButtonEventArgs : EventArgs
    {
        public ClosePageButtonEventArgs(object page, XtraTabPage prevPage) { Page = page; PrevPage = prevPage; }
        public object Page { get; private set; }
        public XtraTabPage PrevPage { get; private set; }
    }
}

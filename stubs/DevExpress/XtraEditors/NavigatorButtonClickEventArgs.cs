using System;
using System.ComponentModel;

namespace DevExpress.XtraEditors
{
    /// <summary>A clicked navigator button; Handled stops its default action.</summary>
    public class NavigatorButtonClickEventArgs : EventArgs
    {
        public NavigatorButtonClickEventArgs(NavigatorButton button) { Button = button; }
        public NavigatorButton Button { get; private set; }
        public bool Handled { get; set; }
    }
}

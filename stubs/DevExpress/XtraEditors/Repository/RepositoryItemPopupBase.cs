using System;
using System.ComponentModel;
using System.Drawing;
using DevExpress.XtraEditors.Controls;

namespace DevExpress.XtraEditors.Repository
{
    // Settings of an editor with a drop-down.
    public class RepositoryItemPopupBase : RepositoryItemButtonEdit
    {
        public bool ShowDropDown { get; set; } = true;
        public bool PopupSizeable { get; set; }
        public ResizeMode PopupResizeMode { get; set; }
        public Size PopupFormSize { get; set; }
        public Size PopupFormMinSize { get; set; }
        public bool ShowPopupShadow { get; set; }
        public DevExpress.Utils.DefaultBoolean ImmediatePopup { get; set; }
        public DevExpress.Utils.KeyShortcut CloseUpKey { get; set; }
        public event EventHandler Popup;
        public event CloseUpEventHandler CloseUp;
        public event ClosedEventHandler Closed;
        public event CancelEventHandler QueryPopUp;
        public event CancelEventHandler QueryCloseUp;
        public event EventHandler BeforePopup;

        protected internal bool RaiseQueryPopUp(object sender)
        {
            BeforePopup?.Invoke(sender, EventArgs.Empty);
            var e = new CancelEventArgs();
            QueryPopUp?.Invoke(sender, e);
            return !e.Cancel;
        }
        protected internal void RaisePopup(object sender) { Popup?.Invoke(sender, EventArgs.Empty); }
        protected internal bool RaiseCloseUp(object sender, CloseUpEventArgs e)
        {
            // Cancel set in a QueryCloseUp handler is ignored in this stub, unlike DevExpress,
            // where it keeps the popup open.
            var q = new CancelEventArgs();
            QueryCloseUp?.Invoke(sender, q);
            CloseUp?.Invoke(sender, e);
            Closed?.Invoke(sender, new ClosedEventArgs(e.CloseMode));
            return e.AcceptValue;
        }
    }
}

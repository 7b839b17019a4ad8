using System;
using System.ComponentModel;
using System.Windows.Forms;

namespace DevExpress.XtraEditors
{
    /// <summary>Record navigation buttons of a data control; a click raises ButtonClick.</summary>
    public class ControlNavigator : Control
    {
        public NavigatorButtons Buttons { get; } = new NavigatorButtons();
        public event EventHandler<NavigatorButtonClickEventArgs> ButtonClick;
        protected internal void RaiseButtonClick(NavigatorButtonClickEventArgs e) { ButtonClick?.Invoke(this, e); }
    }
}

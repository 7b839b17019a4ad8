using System;
using System.ComponentModel;

namespace DevExpress.XtraEditors
{
    /// <summary>A navigator button.</summary>
    public class NavigatorButton
    {
        public NavigatorButton(NavigatorButtonType buttonType) { ButtonType = buttonType; }
        public NavigatorButtonType ButtonType { get; private set; }
        public bool Visible { get; set; } = true;
        public bool Enabled { get; set; } = true;
        public string Hint { get; set; }
    }
}

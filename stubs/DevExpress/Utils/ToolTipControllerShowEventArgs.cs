using System;

namespace DevExpress.Utils
{
    public class ToolTipControllerShowEventArgs : EventArgs
    {
        public ToolTipControllerShowEventArgs() { }
        public ToolTipControllerShowEventArgs(object obj, string text) { SelectedObject = obj; ToolTip = text; }
        public object SelectedObject { get; set; }
        public System.Windows.Forms.Control SelectedControl { get; set; }
        public string ToolTip { get; set; }
        public string Title { get; set; }
        public SuperToolTip SuperTip { get; set; }
        public ToolTipType ToolTipType { get; set; }
        public ToolTipIconType IconType { get; set; }
        public System.Drawing.Image Image { get; set; }
        public bool AllowHtmlText { get; set; }
        /// False keeps the tip up until the mouse leaves the object.
        public bool AutoHide { get; set; } = true;
        public bool Show { get; set; } = true;
    }
}

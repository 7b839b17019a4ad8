using System;
using System.Drawing;
using System.Windows.Forms;

namespace DevExpress.XtraEditors
{
    public enum DropDownArrowStyle { Default, Show, Hide, SplitButton }

    // Button with a drop-down: its DropDownControl (a popup menu or a context menu) opens under it.
    public class DropDownButton : SimpleButton
    {
        public object DropDownControl { get; set; }
        public DropDownArrowStyle DropDownArrowStyle { get; set; }
        public bool ActAsDropDown { get; set; }
        public object MenuManager { get; set; }
        public event EventHandler ArrowButtonClick;
        public event EventHandler ShowDropDownControl;

        public DropDownButton() { TextImageRelation = TextImageRelation.ImageBeforeText; }

        protected override void OnClick(EventArgs e)
        {
            var p = PointToClient(Control.MousePosition);
            if (ActAsDropDown || DropDownArrowStyle == DropDownArrowStyle.Show || p.X > Width - 16) { ArrowButtonClick?.Invoke(this, e); ShowDropDown(); }
            else base.OnClick(e);
        }

        /// Opens the drop-down control under the button.
        public void ShowDropDown()
        {
            ShowDropDownControl?.Invoke(this, EventArgs.Empty);
            var pt = PointToScreen(new Point(0, Height));
            var menu = DropDownControl as DevExpress.Utils.Menu.IDXDropDownControl;
            if (menu != null) { menu.Show(null, this, new Point(0, Height)); return; }
            var cms = DropDownControl as ContextMenuStrip;
            if (cms != null) cms.Show(pt);
        }

        /// <summary>
        /// The arrow is always drawn as a text sign at the right edge, even when DropDownArrowStyle
        /// is Hide, under which DevExpress shows no arrow.
        /// </summary>
        protected override void OnPaint(PaintEventArgs pevent)
        {
            base.OnPaint(pevent);
            TextRenderer.DrawText(pevent.Graphics, "\u25BE", Font, new Rectangle(Width - 16, 0, 14, Height), ForeColor, TextFormatFlags.VerticalCenter | TextFormatFlags.HorizontalCenter);
        }
    }
}

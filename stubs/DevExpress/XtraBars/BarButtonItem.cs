using System;
using System.ComponentModel;

namespace DevExpress.XtraBars
{
    // Button item; ButtonStyle Check makes it a toggle (Down), DropDown opens DropDownControl.
    public class BarButtonItem : BarItem
    {
        bool down;
        public BarButtonItem() { }
        public BarButtonItem(BarManager manager, string caption) : this() { Manager = manager; Caption = caption; }
        public BarButtonItem(BarManager manager, string caption, int imageIndex) : this(manager, caption) { ImageIndex = imageIndex; }
        public event ItemClickEventHandler DownChanged;
        public BarButtonStyle ButtonStyle { get; set; }
        public PopupMenu DropDownControl { get; set; }
        public bool ActAsDropDown { get; set; }
        public bool DropDownEnabled { get; set; } = true;
        public bool AllowAllUp { get; set; }
        public int GroupIndex { get; set; }
        public bool RememberLastCommand { get; set; }
        public int Position { get; set; }
        public bool Down
        {
            get { return down; }
            set
            {
                if (down == value) return;
                down = value;
                if (value && GroupIndex > 0 && Manager != null)
                    foreach (BarItem i in Manager.Items) { var b = i as BarButtonItem; if (b != null && b != this && b.GroupIndex == GroupIndex) b.Down = false; }
                OnChanged();
                DownChanged?.Invoke(this, new ItemClickEventArgs(this, null));
            }
        }

        public override BarItemLink CreateLink(BarItemLinkCollection owner) { return new BarButtonItemLink(this); }

        protected override void OnClick(BarItemLink link)
        {
            if (ButtonStyle == BarButtonStyle.Check || ButtonStyle == BarButtonStyle.CheckDropDown) { if (!(down && GroupIndex > 0 && !AllowAllUp)) Down = !Down; }
            if (ActAsDropDown && DropDownControl != null) ShowDropDown();
        }

        /// Opens the drop-down control (a popup menu) at the mouse.
        public void ShowDropDown()
        {
            var menu = DropDownControl as DevExpress.Utils.Menu.IDXDropDownControl;
            if (menu == null) return;
            var f = System.Windows.Forms.Form.ActiveForm;
            // Opens the menu at the mouse on the active form, where the library opens it below the
            // item's link.
            if (f != null) menu.Show(Manager, f, f.PointToClient(System.Windows.Forms.Control.MousePosition));
        }
    }
}

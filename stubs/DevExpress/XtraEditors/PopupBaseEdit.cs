using System;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using DevExpress.XtraEditors.Controls;
using DevExpress.XtraEditors.Repository;

namespace DevExpress.XtraEditors
{
    // Editor with a drop-down: the drop-down button (or Alt+Down, F4) opens the control that
    // CreatePopupControl makes, in a drop-down window under the editor.
    public class PopupBaseEdit : ButtonEdit
    {
        ToolStripDropDown dropDown;
        Control popupControl;

        protected override RepositoryItem CreateRepositoryItem() { return new RepositoryItemPopupBase(); }
        public new RepositoryItemPopupBase Properties { get { return (RepositoryItemPopupBase)base.Properties; } }
        public event EventHandler Popup { add { Properties.Popup += value; } remove { Properties.Popup -= value; } }
        public event CloseUpEventHandler CloseUp { add { Properties.CloseUp += value; } remove { Properties.CloseUp -= value; } }
        public event ClosedEventHandler Closed { add { Properties.Closed += value; } remove { Properties.Closed -= value; } }
        public event System.ComponentModel.CancelEventHandler QueryPopUp { add { Properties.QueryPopUp += value; } remove { Properties.QueryPopUp -= value; } }
        public event System.ComponentModel.CancelEventHandler QueryCloseUp { add { Properties.QueryCloseUp += value; } remove { Properties.QueryCloseUp -= value; } }
        public event EventHandler BeforePopup { add { Properties.BeforePopup += value; } remove { Properties.BeforePopup -= value; } }

        public bool IsPopupOpen { get { return dropDown != null && dropDown.Visible; } }
        protected Control PopupControl { get { return popupControl; } }

        protected override IEnumerable<EditorButton> DisplayButtons()
        {
            var list = Properties.Buttons.ToList();
            if (Properties.ShowDropDown && !list.Any(IsDropDownButton)) list.Insert(0, new EditorButton(ButtonPredefines.Combo));
            return list;
        }

        static bool IsDropDownButton(EditorButton b) { return b.Kind == ButtonPredefines.Combo || b.Kind == ButtonPredefines.DropDown || b.Kind == ButtonPredefines.Down; }

        protected override void OnEditorButtonClick(EditorButton button)
        {
            base.OnEditorButtonClick(button);
            if (IsDropDownButton(button) && !Properties.ReadOnly) { if (IsPopupOpen) ClosePopup(); else ShowPopup(); }
        }

        protected override void OnKeyDown(KeyEventArgs e)
        {
            base.OnKeyDown(e);
            if (!e.Handled && ((e.Alt && e.KeyCode == Keys.Down) || e.KeyCode == Keys.F4)) { ShowPopup(); e.Handled = true; }
        }

        /// The control shown in the drop-down; null when the editor has none.
        protected virtual Control CreatePopupControl() { return null; }

        /// The value the open drop-down points at.
        protected virtual object GetPopupValue() { return EditValue; }
        /// Undoes what the drop-down changed when it closes without its value.
        protected virtual void CancelPopupValue() { }

        public virtual void ShowPopup()
        {
            if (IsPopupOpen || !Properties.RaiseQueryPopUp(this)) return;
            popupControl = CreatePopupControl();
            if (popupControl == null) return;
            var host = new ToolStripControlHost(popupControl) { Margin = Padding.Empty, Padding = Padding.Empty, AutoSize = false };
            var size = Properties.PopupFormSize.IsEmpty ? new Size(Math.Max(Width, popupControl.Width), popupControl.Height) : Properties.PopupFormSize;
            host.Size = size;
            popupControl.Size = size;
            dropDown = new ToolStripDropDown { Padding = Padding.Empty, AutoSize = true };
            dropDown.Items.Add(host);
            dropDown.Closed += (s, e) => OnPopupClosed(e.CloseReason == ToolStripDropDownCloseReason.ItemClicked ? PopupCloseMode.Normal : PopupCloseMode.Cancel, false);
            Properties.RaisePopup(this);
            dropDown.Show(this, new Point(0, Height));
            popupControl.Focus();
        }

        bool closing;
        /// Closes the drop-down, taking its value.
        public override void ClosePopup() { OnPopupClosed(PopupCloseMode.Normal, true); }
        public void CancelPopup() { OnPopupClosed(PopupCloseMode.Cancel, false); }

        void OnPopupClosed(PopupCloseMode mode, bool accept)
        {
            if (closing || dropDown == null) return;
            closing = true;
            try
            {
                var dd = dropDown;
                dropDown = null;
                if (!accept) CancelPopupValue();
                var e = new CloseUpEventArgs(accept ? GetPopupValue() : EditValue, accept, mode);
                if (Properties.RaiseCloseUp(this, e) && accept) EditValue = e.Value;
                if (dd.Visible) dd.Close();
                if (popupControl != null && !(this is PopupContainerEdit)) popupControl.Dispose();
                else if (popupControl != null && dd.Items.Count > 0) ((ToolStripControlHost)dd.Items[0]).Control.Parent = null;
                popupControl = null;
                Focus();
            }
            finally { closing = false; }
        }
    }
}

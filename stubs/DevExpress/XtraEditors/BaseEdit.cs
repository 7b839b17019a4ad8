using System;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;
using DevExpress.Utils;
using DevExpress.XtraEditors.Controls;
using DevExpress.XtraEditors.Repository;

namespace DevExpress.XtraEditors
{
    // Base of all editors: keeps EditValue, shows it through its Properties and raises
    // EditValueChanging/EditValueChanged. Each editor hosts one Windows Forms control (Inner).
    public class BaseEdit : Control, System.ComponentModel.ISupportInitialize
    {
        public virtual void BeginInit() { }
        public virtual void EndInit() { }
        readonly RepositoryItem properties;
        object editValue;
        Control inner;
        protected bool InDisplayUpdate;

        public BaseEdit()
        {
            properties = CreateRepositoryItem();
            properties.OwnerEdit = this;
            properties.PropertiesChanged += (s, e) => OnPropertiesChanged();
            SetStyle(ControlStyles.Selectable, true);
        }

        protected virtual RepositoryItem CreateRepositoryItem() { return new RepositoryItem(); }
        public RepositoryItem Properties { get { return properties; } }
        public virtual string EditorTypeName { get { return GetType().Name; } }

        /// The hosted Windows Forms control that shows the value.
        protected Control Inner
        {
            get { return inner; }
            set
            {
                if (inner != null) Controls.Remove(inner);
                inner = value;
                if (inner == null) return;
                inner.Dock = DockStyle.Fill;
                inner.KeyDown += (s, e) => { properties.RaiseKeyDown(this, e); OnKeyDown(e); };
                inner.KeyUp += (s, e) => OnKeyUp(e);
                inner.KeyPress += (s, e) => { properties.RaiseKeyPress(this, e); OnKeyPress(e); };
                inner.Click += (s, e) => { properties.RaiseClick(this, e); OnClick(e); };
                inner.DoubleClick += (s, e) => { properties.RaiseDoubleClick(this, e); OnDoubleClick(e); };
                inner.MouseUp += (s, e) => OnMouseUp(e);
                inner.MouseDown += (s, e) => OnMouseDown(e);
                inner.MouseMove += (s, e) => OnMouseMove(e);
                Controls.Add(inner);
            }
        }

        public event EventHandler EditValueChanged { add { properties.EditValueChanged += value; } remove { properties.EditValueChanged -= value; } }
        public event ChangingEventHandler EditValueChanging { add { properties.EditValueChanging += value; } remove { properties.EditValueChanging -= value; } }
        public event CustomDisplayTextEventHandler CustomDisplayText { add { properties.CustomDisplayText += value; } remove { properties.CustomDisplayText -= value; } }
        public event InvalidValueExceptionEventHandler InvalidValue;
        public event EventHandler Modified;

        public virtual object EditValue
        {
            get { return editValue; }
            set
            {
                // This stub stores DBNull.Value as null, so EditValue never returns DBNull.Value
                // and the two compare equal; DevExpress editors keep DBNull.Value as the edit
                // value.
                if (value == DBNull.Value) value = null;
                if (Equals(editValue, value)) return;
                // Set by the designer between Properties.BeginInit and EndInit: kept and shown, no change events.
                if (properties.IsLoading) { OldEditValue = editValue; editValue = value; UpdateDisplay(); return; }
                var e = new ChangingEventArgs(editValue, value);
                properties.RaiseEditValueChanging(this, e);
                if (e.Cancel) { UpdateDisplay(); return; }
                OldEditValue = editValue;
                editValue = e.NewValue;
                IsModified = true;
                UpdateDisplay();
                OnEditValueChanged();
            }
        }

        public bool ReadOnly { get { return properties.ReadOnly; } set { properties.ReadOnly = value; } }
        public object OldEditValue { get; private set; }
        public bool IsModified { get; set; }
        public virtual bool IsEditorActive { get { return ContainsFocus; } }
        public string ErrorText { get; set; }
        public Image ErrorImage { get; set; }
        public ErrorIconType ErrorIconType { get; set; }
        public BorderStyles BorderStyle { get; set; }
        public IStyleController StyleController { get; set; }
        public object MenuManager { get; set; }
        public string ToolTip { get; set; }
        public string ToolTipTitle { get; set; }
        public ToolTipIconType ToolTipIconType { get; set; }
        public SuperToolTip SuperTip { get; set; }
        public bool ShowToolTips { get; set; } = true;
        public bool EnterMoveNextControl { get; set; }
        public DefaultBoolean AllowHtmlTextInToolTip { get; set; }
        public bool InplaceType { get; set; }
        ToolTipController toolTipController;
        public ToolTipController ToolTipController
        {
            get { return toolTipController; }
            set { toolTipController = value; if (value != null) value.AddClientControl(this); }
        }
        public DevExpress.LookAndFeel.UserLookAndFeel LookAndFeel { get { return properties.LookAndFeel; } }

        /// The text shown for the current value.
        public virtual string DisplayText { get { return properties.GetDisplayText(editValue); } }

        public override string Text
        {
            get { return DisplayText; }
            set { EditValue = properties.ParseEditValue(value, editValue); }
        }

        protected virtual void OnEditValueChanged()
        {
            properties.RaiseEditValueChanged(this, new ChangingEventArgs(OldEditValue, editValue)); // an EventArgs that also tells old and new value
            Modified?.Invoke(this, EventArgs.Empty);
            OnTextChanged(EventArgs.Empty);
        }

        /// Sets the value from what the user did in the hosted control, without rewriting that control.
        protected void SetEditValueFromUser(object value)
        {
            if (properties.ReadOnly) { UpdateDisplay(); return; }
            InDisplayUpdate = true;
            try { EditValue = value; } finally { InDisplayUpdate = false; }
        }

        /// Shows the current value in the hosted control.
        protected virtual void UpdateDisplay() { }

        protected virtual void OnPropertiesChanged()
        {
            var a = properties.Appearance;
            if (inner != null)
            {
                if (a.Options.UseFont) inner.Font = a.GetFont();
                if (a.Options.UseForeColor) inner.ForeColor = a.ForeColor;
                if (a.Options.UseBackColor) inner.BackColor = a.BackColor;
            }
            UpdateDisplay();
        }

        protected override void OnCreateControl() { base.OnCreateControl(); OnPropertiesChanged(); }

        protected override void OnEnter(EventArgs e) { base.OnEnter(e); properties.RaiseEnter(this, e); }
        protected override void OnLeave(EventArgs e) { base.OnLeave(e); properties.RaiseLeave(this, e); UpdateDisplay(); }
        protected override void OnValidating(CancelEventArgs e) { base.OnValidating(e); properties.RaiseValidating(this, e); }
        protected override void OnGotFocus(EventArgs e) { base.OnGotFocus(e); if (inner != null && inner.CanFocus) inner.Focus(); }

        protected override bool ProcessDialogKey(Keys keyData)
        {
            if (EnterMoveNextControl && keyData == Keys.Enter) { Parent?.SelectNextControl(this, true, true, true, true); return true; }
            return base.ProcessDialogKey(keyData);
        }

        /// Raises Validating as leaving the editor would; true when no handler cancelled.
        public virtual bool DoValidate()
        {
            var e = new CancelEventArgs();
            OnValidating(e);
            if (!e.Cancel) OnValidated(EventArgs.Empty);
            else InvalidValue?.Invoke(this, new InvalidValueExceptionEventArgs(ErrorText, EditValue));
            return !e.Cancel;
        }

        public virtual void Reset() { EditValue = null; }
        public virtual void SelectAll() { }
        public virtual void DeselectAll() { }
        public virtual void ClosePopup() { }
        public virtual void SendKey(object message, KeyPressEventArgs e) { }
        public Size CalcBestSize() { var s = TextRenderer.MeasureText(DisplayText ?? "", Font); return new Size(s.Width + 10, Math.Max(Height, s.Height + 6)); }
        public void RefreshEditValue() { UpdateDisplay(); }
        public bool IsNeededKey(KeyEventArgs e) { return false; }
    }
}

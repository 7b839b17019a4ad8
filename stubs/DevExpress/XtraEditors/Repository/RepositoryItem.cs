using System;
using System.ComponentModel;
using DevExpress.Utils;
using DevExpress.XtraEditors.Controls;

namespace DevExpress.XtraEditors.Repository
{
    public enum ExportMode { Default, Value, DisplayText }

    // Settings and display rules of an editor, shared by a standalone editor (its Properties)
    // and by grid or bar cells that edit with it.
    public class RepositoryItem : Component, ISupportInitialize
    {
        public RepositoryItem() { LookAndFeel = new DevExpress.LookAndFeel.UserLookAndFeel(this); }

        public event EventHandler EditValueChanged;
        public event ChangingEventHandler EditValueChanging;
        public event CustomDisplayTextEventHandler CustomDisplayText;
        public event EventHandler Click;
        public event EventHandler DoubleClick;
        public event System.Windows.Forms.KeyEventHandler KeyDown;
        public event System.Windows.Forms.KeyPressEventHandler KeyPress;
        public event EventHandler Enter;
        public event EventHandler Leave;
        public event CancelEventHandler Validating;
        public event EventHandler PropertiesChanged;

        public string Name { get; set; }
        public object Tag { get; set; }
        public BaseEdit OwnerEdit { get; internal set; }
        /// <summary>
        /// Drops the prefix from the type name, so RepositoryItemComboBox gives "ComboBox" here,
        /// whereas DevExpress reports "ComboBoxEdit".
        /// </summary>
        public virtual string EditorTypeName { get { return GetType().Name.Replace("RepositoryItem", ""); } }
        public AppearanceObject Appearance { get; } = new AppearanceObject();
        public AppearanceObject AppearanceDisabled { get; } = new AppearanceObject();
        public AppearanceObject AppearanceFocused { get; } = new AppearanceObject();
        public AppearanceObject AppearanceReadOnly { get; } = new AppearanceObject();
        public DevExpress.LookAndFeel.UserLookAndFeel LookAndFeel { get; private set; }
        public FormatInfo DisplayFormat { get; } = new FormatInfo();
        public FormatInfo EditFormat { get; } = new FormatInfo();
        public bool ReadOnly { get { return readOnly; } set { readOnly = value; OnPropertiesChanged(); } }
        bool readOnly;
        public bool AutoHeight { get; set; } = true;
        public BorderStyles BorderStyle { get; set; }
        public bool AllowFocused { get; set; } = true;
        public DefaultBoolean AllowMouseWheel { get; set; }
        public bool UseReadOnlyAppearance { get; set; } = true;
        public EditValueChangedFiringMode EditValueChangedFiringMode { get; set; }
        public int EditValueChangedDelay { get; set; }
        public ExportMode ExportMode { get; set; }
        public int BestFitWidth { get; set; } = -1;
        public string AccessibleName { get; set; }
        public string AccessibleDescription { get; set; }
        public bool AllowHtmlDraw { get; set; }
        public DefaultBoolean AllowHtmlString { get; set; }
        public string NullText { get; set; } = "";
        public bool IsLoading { get { return initCount > 0; } }
        int initCount;

        public void BeginInit() { initCount++; }
        public void EndInit() { if (initCount > 0) initCount--; OnPropertiesChanged(); }
        public void BeginUpdate() { BeginInit(); }
        public void EndUpdate() { EndInit(); }
        public void CancelUpdate() { if (initCount > 0) initCount--; }

        /// The text shown for a value: DisplayFormat applied, then CustomDisplayText handlers asked.
        public virtual string GetDisplayText(object editValue) { return RaiseCustomDisplayText(editValue, FormatValue(editValue)); }
        public string GetDisplayText(FormatInfo format, object editValue) { return RaiseCustomDisplayText(editValue, format == null ? FormatValue(editValue) : format.GetDisplayText(editValue)); }

        protected virtual string FormatValue(object editValue)
        {
            if (editValue == null || editValue == DBNull.Value) return NullText ?? "";
            return DisplayFormat.GetDisplayText(editValue);
        }

        protected string RaiseCustomDisplayText(object value, string text)
        {
            if (CustomDisplayText == null) return text;
            var e = new CustomDisplayTextEventArgs(value, text);
            CustomDisplayText(OwnerEdit ?? (object)this, e);
            return e.DisplayText;
        }

        /// Turns typed text into the value this editor keeps.
        public virtual object ParseEditValue(string text, object oldValue) { return text; }

        /// Makes a standalone editor that uses these settings (grid and bar cells edit with it).
        public virtual BaseEdit CreateEditor() { return new TextEdit(); }

        public virtual void Assign(RepositoryItem item)
        {
            ReadOnly = item.ReadOnly; AutoHeight = item.AutoHeight; BorderStyle = item.BorderStyle; NullText = item.NullText;
            Appearance.Assign(item.Appearance); DisplayFormat.FormatString = item.DisplayFormat.FormatString; DisplayFormat.FormatType = item.DisplayFormat.FormatType;
            EditFormat.FormatString = item.EditFormat.FormatString; EditFormat.FormatType = item.EditFormat.FormatType;
            EditValueChanged = item.EditValueChanged; EditValueChanging = item.EditValueChanging; CustomDisplayText = item.CustomDisplayText;
        }

        public virtual RepositoryItem Clone()
        {
            var c = (RepositoryItem)Activator.CreateInstance(GetType());
            c.Assign(this);
            return c;
        }

        protected internal virtual void RaiseEditValueChanged(object sender, EventArgs e) { EditValueChanged?.Invoke(sender, e); }
        protected internal virtual void RaiseEditValueChanging(object sender, ChangingEventArgs e) { EditValueChanging?.Invoke(sender, e); }
        protected internal void RaiseClick(object sender, EventArgs e) { Click?.Invoke(sender, e); }
        protected internal void RaiseDoubleClick(object sender, EventArgs e) { DoubleClick?.Invoke(sender, e); }
        protected internal void RaiseKeyDown(object sender, System.Windows.Forms.KeyEventArgs e) { KeyDown?.Invoke(sender, e); }
        protected internal void RaiseKeyPress(object sender, System.Windows.Forms.KeyPressEventArgs e) { KeyPress?.Invoke(sender, e); }
        protected internal void RaiseEnter(object sender, EventArgs e) { Enter?.Invoke(sender, e); }
        protected internal void RaiseLeave(object sender, EventArgs e) { Leave?.Invoke(sender, e); }
        protected internal void RaiseValidating(object sender, CancelEventArgs e) { Validating?.Invoke(sender, e); }
        protected void OnPropertiesChanged() { if (initCount == 0) PropertiesChanged?.Invoke(this, EventArgs.Empty); }
    }
}

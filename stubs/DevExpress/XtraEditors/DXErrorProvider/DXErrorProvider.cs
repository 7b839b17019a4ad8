using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

namespace DevExpress.XtraEditors.DXErrorProvider
{
    // Shows an error text with an icon beside a control; the icon follows the error type, and
    // handlers of the shared GetErrorIcon event may choose another image for a type.
    public class DXErrorProvider : Component, ISupportInitialize
    {
        readonly Dictionary<ErrorType, ErrorProvider> providers = new Dictionary<ErrorType, ErrorProvider>();
        readonly Dictionary<Control, KeyValuePair<string, ErrorType>> errors = new Dictionary<Control, KeyValuePair<string, ErrorType>>();
        readonly Dictionary<Control, ErrorIconAlignment> alignments = new Dictionary<Control, ErrorIconAlignment>();

        public DXErrorProvider() { }
        public DXErrorProvider(IContainer container) { container?.Add(this); }
        public DXErrorProvider(ContainerControl parent) { ContainerControl = parent; }
        public static event GetErrorIconEventHandler GetErrorIcon;
        public ContainerControl ContainerControl { get; set; }
        /// <summary>
        /// DataSource and DataMember are only stored in this stub, while in DevExpress binding them
        /// lets the provider show the errors that the bound objects report.
        /// </summary>
        public object DataSource { get; set; }
        public string DataMember { get; set; }
        public bool HasErrors { get { foreach (var e in errors.Values) if (e.Value != ErrorType.None && !string.IsNullOrEmpty(e.Key)) return true; return false; } }

        public void SetError(Control control, string errorText) { SetError(control, errorText, ErrorType.Default); }
        public void SetError(Control control, string errorText, ErrorType errorType)
        {
            foreach (var p in providers.Values) p.SetError(control, "");
            if (string.IsNullOrEmpty(errorText) || errorType == ErrorType.None) { errors.Remove(control); return; }
            errors[control] = new KeyValuePair<string, ErrorType>(errorText, errorType);
            var provider = GetProvider(errorType);
            ErrorIconAlignment a;
            if (alignments.TryGetValue(control, out a)) provider.SetIconAlignment(control, a);
            provider.SetError(control, errorText);
        }
        public string GetError(Control control) { KeyValuePair<string, ErrorType> e; return errors.TryGetValue(control, out e) ? e.Key : ""; }
        public ErrorType GetErrorType(Control control) { KeyValuePair<string, ErrorType> e; return errors.TryGetValue(control, out e) ? e.Value : ErrorType.None; }
        public void SetIconAlignment(Control control, ErrorIconAlignment alignment) { alignments[control] = alignment; foreach (var p in providers.Values) p.SetIconAlignment(control, alignment); }
        public void ClearErrors() { foreach (var p in providers.Values) p.Clear(); errors.Clear(); }
        public void BeginInit() { }
        public void EndInit() { }

        ErrorProvider GetProvider(ErrorType type)
        {
            ErrorProvider p;
            if (providers.TryGetValue(type, out p)) return p;
            p = new ErrorProvider { BlinkStyle = ErrorBlinkStyle.NeverBlink };
            if (ContainerControl != null) p.ContainerControl = ContainerControl;
            var icon = DefaultIcon(type);
            var e = new GetErrorIconEventArgs(type, icon == null ? null : icon.ToBitmap());
            GetErrorIcon?.Invoke(e);
            var bmp = e.ErrorIcon as Bitmap;
            if (bmp != null && (icon == null || !ReferenceEquals(e.ErrorIcon, icon)))
            {
                try { icon = Icon.FromHandle(bmp.GetHicon()); } catch (Exception) { }
            }
            if (icon != null) p.Icon = icon;
            providers[type] = p;
            return p;
        }

        static Icon DefaultIcon(ErrorType type)
        {
            switch (type)
            {
                case ErrorType.Warning: return SystemIcons.Warning;
                case ErrorType.Information: return SystemIcons.Information;
                case ErrorType.Default: case ErrorType.Critical: return null;
                default: return SystemIcons.Information;
            }
        }

        protected override void Dispose(bool disposing)
        {
            if (disposing) foreach (var p in providers.Values) p.Dispose();
            base.Dispose(disposing);
        }
    }
}

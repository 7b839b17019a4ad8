using System;
using System.ComponentModel;
using System.Drawing;
using DevExpress.Drawing;
using DevExpress.Utils;
using DevExpress.XtraPrinting;

namespace DevExpress.XtraReports.UI
{
    // A report element: its texts come from Text (with [Field] placeholders), its expression bindings
    // and data bindings, evaluated per data row when the report creates its document.
    public class XRControl : Component, ISupportInitialize
    {
        public XRControl()
        {
            Controls = new XRControlCollection(this);
            ExpressionBindings = new ExpressionBindingCollection();
            DataBindings = new XRBindingCollection();
        }
        public string Name { get; set; }
        public virtual string Text { get; set; } = "";
        public object Tag { get; set; }
        public bool Visible { get; set; } = true;
        public PaddingInfo Padding { get; set; }
        public TextAlignment TextAlignment { get; set; }
        public PointFloat LocationFloat { get; set; }
        public SizeF SizeF { get; set; }
        public float HeightF { get { return SizeF.Height; } set { SizeF = new SizeF(SizeF.Width, value); } }
        public float WidthF { get { return SizeF.Width; } set { SizeF = new SizeF(value, SizeF.Height); } }
        public float TopF { get { return LocationFloat.Y; } set { LocationFloat = new PointFloat(LocationFloat.X, value); } }
        public float LeftF { get { return LocationFloat.X; } set { LocationFloat = new PointFloat(value, LocationFloat.Y); } }
        public RectangleF BoundsF => new RectangleF(LocationFloat.X, LocationFloat.Y, SizeF.Width, SizeF.Height);
        public DXFont Font { get; set; }
        public Color BackColor { get; set; }
        public Color ForeColor { get; set; }
        public Color BorderColor { get; set; }
        public BorderSide Borders { get; set; }
        public float BorderWidth { get; set; }
        public DevExpress.XtraPrinting.BorderDashStyle BorderDashStyle { get; set; }
        public StylePriority StylePriority { get; } = new StylePriority();
        public string StyleName { get; set; }
        public string OddStyleName { get; set; }
        public string EvenStyleName { get; set; }
        public string TextFormatString { get; set; }
        public ValueSuppressType ProcessNullValues { get; set; }
        public ValueSuppressType ProcessDuplicatesMode { get; set; }
        public bool Multiline { get; set; }
        public bool WordWrap { get; set; } = true;
        public bool CanGrow { get; set; } = true;
        public bool CanShrink { get; set; }
        public bool KeepTogether { get; set; }
        public bool AutoWidth { get; set; }
        public string NavigateUrl { get; set; }
        public string Bookmark { get; set; }
        public ExpressionBindingCollection ExpressionBindings { get; }
        public XRBindingCollection DataBindings { get; }
        public XRControlCollection Controls { get; }
        public XRControl Parent { get; internal set; }
        public virtual XtraReport RootReport { get { var c = this; while (c.Parent != null) c = c.Parent; return c as XtraReport; } }
        public XtraReportBase Report { get { var c = Parent; while (c != null && !(c is XtraReportBase)) c = c.Parent; return c as XtraReportBase ?? this as XtraReportBase; } }

        public event CancelEventHandler BeforePrint;
        public event EventHandler AfterPrint;
        internal bool RaiseBeforePrint()
        {
            var e = new CancelEventArgs();
            OnBeforePrint(e);
            return !e.Cancel;
        }
        protected virtual void OnBeforePrint(CancelEventArgs e) { BeforePrint?.Invoke(this, e); }
        internal void RaiseAfterPrint() { AfterPrint?.Invoke(this, EventArgs.Empty); }

        public XRControl FindControl(string name, bool ignoreCase)
        {
            foreach (XRControl c in Controls)
            {
                if (string.Equals(c.Name, name, ignoreCase ? StringComparison.OrdinalIgnoreCase : StringComparison.Ordinal)) return c;
                var found = c.FindControl(name, ignoreCase);
                if (found != null) return found;
            }
            return null;
        }

        public void BeginInit() { }
        public void EndInit() { }
    }
}

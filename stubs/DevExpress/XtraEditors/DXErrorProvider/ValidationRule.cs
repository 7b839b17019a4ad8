using System.Windows.Forms;

namespace DevExpress.XtraEditors.DXErrorProvider
{
    // A check of an editor's value, with the error text and type to show when it fails.
    public abstract class ValidationRule
    {
        protected ValidationRule() { }
        protected ValidationRule(string name) { Name = name; }
        public string Name { get; set; }
        public string ErrorText { get; set; }
        public ErrorType ErrorType { get; set; } = ErrorType.Default;
        public abstract bool Validate(Control control, object value);
    }
}

using System;
using System.ComponentModel;

namespace DevExpress.XtraEditors.Controls
{
    /// <summary>An invalid value; set ErrorText and ExceptionMode.</summary>
    public class InvalidValueExceptionEventArgs : EventArgs
    {
        public InvalidValueExceptionEventArgs(string errorText, object value) { ErrorText = errorText; Value = value; }
        public string ErrorText { get; set; }
        public object Value { get; set; }
    }
}

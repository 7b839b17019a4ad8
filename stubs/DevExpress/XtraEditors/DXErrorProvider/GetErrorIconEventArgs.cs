using System;
using System.Drawing;

namespace DevExpress.XtraEditors.DXErrorProvider
{
    // Asks which icon an error of a type shows.
    public class GetErrorIconEventArgs : EventArgs
    {
        public GetErrorIconEventArgs(ErrorType errorType, Image errorIcon) { ErrorType = errorType; ErrorIcon = errorIcon; }
        public ErrorType ErrorType { get; private set; }
        public Image ErrorIcon { get; set; }
    }
    public delegate void GetErrorIconEventHandler(GetErrorIconEventArgs e);
}

using System;
using System.Windows.Forms;

namespace DevExpress.XtraBars.Docking2010.Views
{
    // Arguments of document view events.
    public class DocumentEventArgs : EventArgs
    {
        public DocumentEventArgs(BaseDocument document) { Document = document; }
        public BaseDocument Document { get; private set; }
    }
    public delegate void DocumentEventHandler(object sender, DocumentEventArgs e);

    public class QueryControlEventArgs : DocumentEventArgs
    {
        public QueryControlEventArgs(BaseDocument document) : base(document) { }
        public Control Control { get; set; }
    }
    public delegate void QueryControlEventHandler(object sender, QueryControlEventArgs e);

    public class ControlReleasingEventArgs : DocumentEventArgs
    {
        public ControlReleasingEventArgs(BaseDocument document) : base(document) { }
        public bool KeepControl { get; set; }
        public bool DisposeControl { get; set; } = true;
    }
    public delegate void ControlReleasingEventHandler(object sender, ControlReleasingEventArgs e);

    public enum PropertiesRestoreMode { None, ImagesAndStringTags, All }
}

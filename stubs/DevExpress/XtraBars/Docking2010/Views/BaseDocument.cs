using System.ComponentModel;
using System.Windows.Forms;

namespace DevExpress.XtraBars.Docking2010.Views
{
    // A document of a view: its caption and the control QueryControl gave it.
    public class BaseDocument : Component, ISupportInitialize
    {
        public BaseDocument() { }
        public BaseDocument(IContainer container) { container?.Add(this); }
        public string Caption { get; set; }
        public string ControlName { get; set; }
        public string ControlTypeName { get; set; }
        public Control Control { get; internal set; }
        public object Tag { get; set; }
        public DocumentProperties Properties { get; } = new DocumentProperties();
        public DevExpress.Utils.ImageOptions ImageOptions { get; } = new DevExpress.Utils.ImageOptions();
        public DevExpress.Utils.AppearanceObject Appearance { get; } = new DevExpress.Utils.AppearanceObject();
        public bool IsVisible { get; internal set; }
        public void BeginInit() { }
        public void EndInit() { }
    }
}

using System.ComponentModel;
using System.Collections.Generic;
using System.Windows.Forms;
using DevExpress.XtraBars.Docking2010.Views;

namespace DevExpress.XtraBars.Docking2010
{
    // Shows the documents of its View as tabs in its container control.
    public class DocumentManager : Component, ISupportInitialize
    {
        BaseView view;
        Control container;
        public DocumentManager() { }
        public DocumentManager(IContainer container) { container?.Add(this); }
        public Control ContainerControl { get { return container; } set { container = value; view?.Attach(value); } }
        public BaseView View { get { return view; } set { view = value; if (container != null) view?.Attach(container); } }
        public List<BaseView> ViewCollection { get; } = new List<BaseView>();
        public DevExpress.Utils.DefaultBoolean ShowThumbnailsInTaskBar { get; set; }
        /// <summary>
        /// Ignored here; in DevExpress it turns the parent's MDI children into documents.
        /// </summary>
        public Form MdiParent { get; set; }
        public object MenuManager { get; set; }
        public void BeginInit() { }
        public void EndInit() { if (container != null) view?.Attach(container); }
    }
}

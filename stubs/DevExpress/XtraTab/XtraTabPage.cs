using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;
using DevExpress.Utils;

namespace DevExpress.XtraTab
{
    // A tab page; PageVisible false takes it out of its control's headers until set true again.
    public class XtraTabPage : TabPage, ISupportInitialize
    {
        bool pageVisible = true;
        public XtraTabPage() { UseVisualStyleBackColor = true; }
        public XtraTabPage(string text) : this() { Text = text; }
        internal XtraTabControl Owner { get; set; }
        public XtraTabControl TabControl { get { return Owner; } }
        public bool PageVisible { get { return pageVisible; } set { if (pageVisible == value) return; pageVisible = value; Owner?.SyncPages(); } }
        public bool PageEnabled { get { return Enabled; } set { Enabled = value; } }
        public ImageOptions ImageOptions { get; } = new ImageOptions();
        public new Image Image { get { return ImageOptions.Image; } set { ImageOptions.Image = value; } }
        public PageAppearance Appearance { get; } = new PageAppearance();
        /// <summary>
        /// Tooltip, SuperTip, ShowCloseButton and TabPageWidth are only stored here and, unlike
        /// DevExpress, change nothing on screen.
        /// </summary>
        public string Tooltip { get; set; }
        public SuperToolTip SuperTip { get; set; }
        public DefaultBoolean ShowCloseButton { get; set; }
        public int TabPageWidth { get; set; }
        public void BeginInit() { }
        public void EndInit() { }
    }
}

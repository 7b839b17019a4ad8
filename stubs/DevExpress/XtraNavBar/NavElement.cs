using System;
using System.ComponentModel;
using System.Drawing;

namespace DevExpress.XtraNavBar
{
    // Common part of navigation groups and items.
    public class NavElement : Component
    {
        string caption = "";
        bool visible = true;
        internal event EventHandler Changed;
        public string Name { get; set; }
        public string Caption { get { return caption; } set { caption = value ?? ""; OnChanged(); } }
        public string Text { get { return Caption; } set { Caption = value; } }
        public string Hint { get; set; }
        public object Tag { get; set; }
        public bool Visible { get { return visible; } set { visible = value; OnChanged(); } }
        public NavElementImageOptions ImageOptions { get; } = new NavElementImageOptions();
        public Image SmallImage { get { return ImageOptions.SmallImage; } set { ImageOptions.SmallImage = value; OnChanged(); } }
        public Image LargeImage { get { return ImageOptions.LargeImage; } set { ImageOptions.LargeImage = value; OnChanged(); } }
        /// <summary>
        /// Image indexes are only stored in this stub, while DevExpress uses them to take images
        /// from the control's image lists.
        /// </summary>
        public int SmallImageIndex { get; set; } = -1;
        public int LargeImageIndex { get; set; } = -1;
        public DevExpress.Utils.SuperToolTip SuperTip { get; set; }
        public DevExpress.Utils.AppearanceObject Appearance { get; } = new DevExpress.Utils.AppearanceObject();
        protected void OnChanged() { Changed?.Invoke(this, EventArgs.Empty); }
    }
}

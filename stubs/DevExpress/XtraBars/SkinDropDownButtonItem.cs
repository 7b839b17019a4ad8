using System.Linq;

namespace DevExpress.XtraBars
{
    // Skin picker: its drop-down lists skin names; choosing one sets the program's skin.
    public class SkinDropDownButtonItem : BarSubItem
    {
        /// <summary>
        /// The list is fixed here and checked only on the first Popup, whereas DevExpress lists the
        /// registered skins.
        /// </summary>
        internal static readonly string[] SkinNames = { "Basic", "The Bezier", "Office 2019 Colorful", "Office 2019 White", "Office 2019 Black", "WXI", "DevExpress Style", "DevExpress Dark Style", "Seven Classic" };

        public SkinDropDownButtonItem() { Popup += (s, e) => Fill(); }

        void Fill()
        {
            if (ItemLinks.Count > 0) return;
            foreach (var name in SkinNames)
            {
                var item = new BarCheckItem { Caption = name, Checked = name == DevExpress.LookAndFeel.UserLookAndFeel.Default.ActiveSkinName };
                var skin = name;
                item.ItemClick += (s, e) => DevExpress.LookAndFeel.UserLookAndFeel.Default.SetSkinStyle(skin);
                AddItem(item);
            }
        }
    }
}

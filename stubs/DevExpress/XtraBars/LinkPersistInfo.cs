using DevExpress.Utils;

namespace DevExpress.XtraBars
{
    // How a designer lists an item in a bar or sub-menu.
    public class LinkPersistInfo
    {
        public LinkPersistInfo() { }
        public LinkPersistInfo(BarItem item) { Item = item; }
        public LinkPersistInfo(BarItem item, bool beginGroup) { Item = item; BeginGroup = beginGroup; }
        public LinkPersistInfo(BarLinkUserDefines userDefine, BarItem item, BarItemPaintStyle paintStyle) { UserDefine = userDefine; Item = item; UserPaintStyle = paintStyle; }
        /// <summary>
        /// userEditWidth is dropped in this stub, while DevExpress keeps it with the link.
        /// </summary>
        public LinkPersistInfo(BarLinkUserDefines userDefine, BarItem item, string userCaption, bool beginGroup, bool visible, bool userEditWidth, int userWidth)
        {
            UserDefine = userDefine; Item = item; UserCaption = userCaption; BeginGroup = beginGroup; Visible = visible; UserWidth = userWidth;
        }
        public LinkPersistInfo(BarLinkUserDefines userDefine, BarItem item, string userCaption, bool beginGroup, bool visible, bool userEditWidth, int userWidth, System.Drawing.Image userGlyph, BarItemPaintStyle paintStyle)
            : this(userDefine, item, userCaption, beginGroup, visible, userEditWidth, userWidth) { UserGlyph = userGlyph; UserPaintStyle = paintStyle; }
        /// <summary>
        /// mostRecentlyUsed is dropped in this stub, while DevExpress keeps it with the link.
        /// </summary>
        public LinkPersistInfo(BarLinkUserDefines userDefine, bool mostRecentlyUsed, BarItem item, bool beginGroup) : this(item, beginGroup) { UserDefine = userDefine; }
        public BarItem Item { get; set; }
        public bool BeginGroup { get; set; }
        public bool Visible { get; set; } = true;
        public BarLinkUserDefines UserDefine { get; set; }
        public BarItemPaintStyle UserPaintStyle { get; set; }
        public string UserCaption { get; set; }
        public int UserWidth { get; set; }
        public System.Drawing.Image UserGlyph { get; set; }

        /// Adds the described link to a link collection.
        public void AddTo(BarItemLinkCollection links)
        {
            if (Item == null) return;
            var l = links.Add(Item, BeginGroup);
            l.Visible = Visible; l.UserDefine = UserDefine; l.UserPaintStyle = UserPaintStyle; l.UserGlyph = UserGlyph; l.UserWidth = UserWidth;
            if ((UserDefine & BarLinkUserDefines.Caption) != 0) l.UserCaption = UserCaption;
        }
    }
}

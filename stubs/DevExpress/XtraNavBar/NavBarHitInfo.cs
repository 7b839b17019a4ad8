using System.Drawing;

namespace DevExpress.XtraNavBar
{
    public class NavBarHitInfo
    {
        public NavBarHitInfo(Point point, NavBarItemLink link, NavBarGroup group) { HitPoint = point; Link = link; Group = group; }
        public Point HitPoint { get; private set; }
        public NavBarItemLink Link { get; private set; }
        public NavBarGroup Group { get; private set; }
        public bool InLink { get { return Link != null; } }
        public bool InGroup { get { return Group != null; } }
        /// <summary>
        /// This stub never gives GroupClient, LinkCaption or LinkImage, unlike DevExpress.
        /// </summary>
        public NavBarHitTest HitTest { get { return Link != null ? NavBarHitTest.Link : Group != null ? NavBarHitTest.GroupCaption : NavBarHitTest.None; } }
    }
}

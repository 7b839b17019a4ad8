namespace DevExpress.XtraNavBar
{
    public class NavBarItemLink
    {
        public NavBarItemLink(NavBarItem item) { Item = item; }
        public NavBarItem Item { get; private set; }
        public NavBarGroup Group { get; internal set; }
        public NavBarControl NavBar { get { return Group == null ? null : Group.NavBar; } }
        public string Caption { get { return Item.Caption; } }
        public bool Visible { get { return Item.Visible; } set { Item.Visible = value; } }
        public bool Enabled { get { return Item.Enabled; } set { Item.Enabled = value; } }
        public int Position { get { return Group == null ? -1 : Group.ItemLinks.IndexOf(this); } }
        public void PerformClick() { NavBar?.RaiseLinkClicked(this); }
    }
}

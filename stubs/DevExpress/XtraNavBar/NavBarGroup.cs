namespace DevExpress.XtraNavBar
{
    // A group of the navigation bar: links, or a control container.
    public class NavBarGroup : NavElement
    {
        public NavBarGroup() { ItemLinks = new NavLinkCollection(this); ItemLinks.Changed += (s, e) => OnChanged(); }
        public NavBarGroup(string caption) : this() { Caption = caption; }
        public NavLinkCollection ItemLinks { get; private set; }
        public bool Expanded { get; set; }
        public NavBarGroupStyle GroupStyle { get; set; }
        public NavBarGroupControlContainer ControlContainer { get; set; }
        /// <summary>
        /// GroupClientHeight and UseSmallImage have no effect in this stub, unlike in DevExpress.
        /// </summary>
        public int GroupClientHeight { get; set; }
        public int SelectedLinkIndex { get; set; } = -1;
        public bool UseSmallImage { get; set; } = true;
        public NavBarControl NavBar { get; internal set; }
        public NavBarItemLink SelectedLink { get { return SelectedLinkIndex >= 0 && SelectedLinkIndex < ItemLinks.Count ? ItemLinks[SelectedLinkIndex] : null; } }
        public NavBarItemLink AddItem() { var i = new NavBarItem(); NavBar?.Items.Add(i); return ItemLinks.Add(i); }
    }
}

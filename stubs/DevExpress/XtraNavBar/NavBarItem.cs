namespace DevExpress.XtraNavBar
{
    // A command of the navigation bar; its links raise LinkClicked and LinkPressed.
    public class NavBarItem : NavElement
    {
        bool enabled = true;
        public NavBarItem() { }
        public NavBarItem(string caption) { Caption = caption; }
        public event NavBarLinkEventHandler LinkClicked;
        public event NavBarLinkEventHandler LinkPressed;
        public bool Enabled { get { return enabled; } set { enabled = value; OnChanged(); } }
        /// <summary>
        /// CanDrag is ignored here, while DevExpress lets users drag such links.
        /// </summary>
        public bool CanDrag { get; set; }
        public NavBarControl NavBar { get; internal set; }
        internal void RaiseLinkPressed(NavBarLinkEventArgs e) { LinkPressed?.Invoke(this, e); }
        internal void RaiseLinkClicked(NavBarLinkEventArgs e) { LinkClicked?.Invoke(this, e); }
    }
}

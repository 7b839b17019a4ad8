namespace DevExpress.XtraNavBar
{
    public class OptionsNavPane
    {
        public int ExpandedWidth { get; set; }
        public bool ShowOverflowPanel { get; set; } = true;
        public bool ShowExpandButton { get; set; } = true;
        public bool ShowSplitter { get; set; } = true;
        public int MaxPanelHeight { get; set; }
        public bool ShowGroupImageInHeader { get; set; }
        /// <summary>
        /// This is only stored, while DevExpress collapses the pane when it is Collapsed.
        /// </summary>
        public NavPaneState NavPaneState { get; set; }
    }

    public enum NavPaneState { Expanded, Collapsed }
}

namespace DevExpress.XtraBars
{
    // Menu of the saved window layouts of its WorkspaceManager; choosing one applies it and
    // raises ListItemClick.
    public class BarWorkspaceMenuItem : BarSubItem
    {
        public BarWorkspaceMenuItem() { Popup += (s, e) => Fill(); }
        public event ListItemClickEventHandler ListItemClick;
        public DevExpress.Utils.WorkspaceManager WorkspaceManager { get; set; }
        /// <summary>
        /// Ignored here; in DevExpress it adds save and load commands to the menu.
        /// </summary>
        public bool ShowSaveLoadCommands { get; set; }

        void Fill()
        {
            ClearLinks();
            if (WorkspaceManager == null) return;
            int index = 0;
            foreach (var name in WorkspaceManager.Workspaces)
            {
                var item = new BarButtonItem { Caption = name };
                var i = index++;
                var n = name;
                item.ItemClick += (s, e) => { WorkspaceManager.ApplyWorkspace(n); ListItemClick?.Invoke(this, new ListItemClickEventArgs(item, i)); };
                AddItem(item);
            }
        }
    }
}

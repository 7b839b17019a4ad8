namespace DevExpress.XtraBars
{
    // Menu of saved window layouts.
    public class BarWorkspaceMenuItem : BarSubItem
    {
        public DevExpress.Utils.WorkspaceManager WorkspaceManager { get; set; }
        public bool ShowSaveLoadCommands { get; set; }
    }
}

namespace DevExpress.Utils.CommonDialogs
{
    public enum FolderBrowserDialogStyle { Compact, Wide, SkinnedWide }
}

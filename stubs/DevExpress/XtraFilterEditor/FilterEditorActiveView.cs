namespace DevExpress.XtraFilterEditor
{
    public enum FilterEditorActiveView { Visual, Text, TreeAndMemoEditor }
}

namespace DevExpress.XtraEditors.Repository
{
    // In-cell editor for rich text; here the text shows in a memo editor.
    public class RepositoryItemRichTextEdit : RepositoryItemMemoEdit
    {
    }
}

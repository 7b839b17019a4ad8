namespace DevExpress.XtraEditors.Repository
{
    public class RepositoryItemColorPickEdit : RepositoryItemColorEdit
    {
        public override BaseEdit CreateEditor() { return new ColorPickEdit(); }
    }
}

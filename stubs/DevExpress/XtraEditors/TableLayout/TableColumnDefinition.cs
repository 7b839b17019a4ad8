namespace DevExpress.XtraEditors.TableLayout
{
    public class TableColumnDefinition
    {
        public TableDefinitionLength Length { get; } = new TableDefinitionLength();
        public System.Windows.Forms.Padding PaddingLeft { get; set; }
    }
}

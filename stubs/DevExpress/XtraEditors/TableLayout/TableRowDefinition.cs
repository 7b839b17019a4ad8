namespace DevExpress.XtraEditors.TableLayout
{
    public class TableRowDefinition
    {
        public TableDefinitionLength Length { get; } = new TableDefinitionLength();
    }
}

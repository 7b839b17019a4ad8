namespace DevExpress.XtraEditors.TableLayout
{
    // A cell of an item template: a field's value (or fixed text) at a row and column.
    public class TemplatedItemElement
    {
        public string Text { get; set; }
        public string FieldName { get; set; }
        public int ColumnIndex { get; set; }
        public int RowIndex { get; set; }
        public TileItemContentAlignment TextAlignment { get; set; }
        public bool StretchHorizontal { get; set; }
        public bool StretchVertical { get; set; }
        public TemplatedItemElementImageOptions ImageOptions { get; } = new TemplatedItemElementImageOptions();
        public DevExpress.Utils.AppearanceObject Appearance { get; } = new DevExpress.Utils.AppearanceObject();
    }
}

using System.Collections.Generic;
using System.Linq;

namespace DevExpress.XtraEditors.TableLayout
{
    // How a list item is shown: its elements laid out in rows and columns.
    public class ItemTemplateBase
    {
        public string Name { get; set; }
        public List<TableColumnDefinition> Columns { get; } = new List<TableColumnDefinition>();
        public List<TableRowDefinition> Rows { get; } = new List<TableRowDefinition>();
        public List<TemplatedItemElement> Elements { get; } = new List<TemplatedItemElement>();
        public List<TableSpan> Spans { get; } = new List<TableSpan>();

        /// The item's text: its elements' field values (or texts) in row and column order.
        public string GetText(object row)
        {
            return string.Join("  ", Elements.OrderBy(e => e.RowIndex).ThenBy(e => e.ColumnIndex)
                .Select(e => string.IsNullOrEmpty(e.FieldName) ? e.Text : System.Convert.ToString(DevExpress.XtraEditors.Repository.DataMember.GetValue(row, e.FieldName)))
                .Where(s => !string.IsNullOrEmpty(s)));
        }
    }
}

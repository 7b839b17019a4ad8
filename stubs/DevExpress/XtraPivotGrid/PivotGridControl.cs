using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using System.Xml.Linq;
using DevExpress.Data;
using DevExpress.Data.Filtering;

namespace DevExpress.XtraPivotGrid
{
    /// <summary>Groups the rows of its DataSource by its row and column fields and totals its data fields; shows the result in a plain table.</summary>
    public class PivotGridControl : UserControl, ISupportInitialize, IListSource
    {
        readonly DataGridView table = new DataGridView();
        object dataSource; int updating;

        public PivotGridControl()
        {
            Fields = new PivotGridFieldCollection(this);
            table.Dock = DockStyle.Fill;
            table.ReadOnly = true;
            table.AllowUserToAddRows = false;
            table.RowHeadersVisible = false;
            table.MouseClick += (s, e) =>
            {
                if (e.Button != MouseButtons.Right || PopupMenuShowing == null) return;
                var args = new PopupMenuShowingEventArgs(new DevExpress.Utils.Menu.DXPopupMenu(), e.Location);
                PopupMenuShowing(this, args);
                if (args.Allow && args.Menu.Items.Count > 0) args.Menu.Show(table, e.Location);
            };
            Controls.Add(table);
        }

        public PivotGridFieldCollection Fields { get; private set; }
        public PivotGridOptionsData OptionsData { get; } = new PivotGridOptionsData();
        public PivotGridOptionsCustomization OptionsCustomization { get; } = new PivotGridOptionsCustomization();
        public PivotGridOptionsChartDataSource OptionsChartDataSource { get; } = new PivotGridOptionsChartDataSource();
        public PivotGridOptionsMenu OptionsMenu { get; } = new PivotGridOptionsMenu();
        public PivotGridOptionsBehavior OptionsBehavior { get; } = new PivotGridOptionsBehavior();
        public PivotGridOptionsView OptionsView { get; } = new PivotGridOptionsView();
        public PivotGridOptionsDataField OptionsDataField { get; } = new PivotGridOptionsDataField();
        public object MenuManager { get; set; }

        public event EventHandler<CustomFieldDataEventArgs> CustomUnboundFieldData;
        internal event EventHandler DataComputed;

        bool IListSource.ContainsListCollection { get { return false; } }

        /// <summary>The summary as chart data: one row per column combination (Series), row combination (Arguments) and first data field total (Values).</summary>
        System.Collections.IList IListSource.GetList()
        {
            var list = new List<PivotChartDataSourceRow>();
            if (dataSource == null) return list;
            var r = Compute();
            if (r.DataFields.Count == 0) return list;
            foreach (var rk in r.RowKeys)
                foreach (var ck in r.ColumnKeys)
                    list.Add(new PivotChartDataSourceRow
                    {
                        Series = string.Join(" | ", ck.Values.Select((v, i) => FieldText(r.ColumnFields[i], v))),
                        Arguments = string.Join(" | ", rk.Values.Select((v, i) => FieldText(r.RowFields[i], v))),
                        Values = r.GetCellValue(rk, ck, 0)
                    });
            return list;
        }
        public event EventHandler<PivotFieldDisplayTextEventArgs> FieldValueDisplayText;
        public event EventHandler<PivotCellDisplayTextEventArgs> CustomCellDisplayText;
        public event EventHandler<PopupMenuShowingEventArgs> PopupMenuShowing;

        public object DataSource { get { return dataSource; } set { dataSource = value; RefreshData(); } }

        public void BeginInit() { updating++; }
        public void EndInit() { if (updating > 0) updating--; RefreshData(); }
        public void BeginUpdate() { updating++; }
        public void EndUpdate() { if (updating > 0) updating--; RefreshData(); }
        /// <summary>
        /// Both overloads are empty in this stub, while DevExpress opens its field customization
        /// form, where users drag fields between areas.
        /// </summary>
        public void FieldsCustomization(Control parentControl) { }
        public void FieldsCustomization() { }
        /// <summary>
        /// This does nothing in this stub, while DevExpress resizes columns to fit their content.
        /// </summary>
        public void BestFit() { }

        /// <summary>The summary table: one line per combination of row field values, one column per combination of column field values and data field, then the grand total.</summary>
        internal PivotResult Compute()
        {
            var rows = DataValues.Rows(dataSource, null);
            var rowFields = AreaFields(PivotArea.RowArea);
            var colFields = AreaFields(PivotArea.ColumnArea);
            var dataFields = AreaFields(PivotArea.DataArea);
            var result = new PivotResult(rowFields, colFields, dataFields);
            for (int i = 0; i < rows.Count; i++)
            {
                var rk = new PivotKey(rowFields.Select(f => f.Group(Value(rows, i, f))));
                var ck = new PivotKey(colFields.Select(f => f.Group(Value(rows, i, f))));
                result.Add(rk, ck, dataFields.Select(f => Value(rows, i, f)).ToArray());
            }
            return result;
        }

        List<PivotGridField> AreaFields(PivotArea area) { return Fields.Where(f => f.Visible && f.Area == area).OrderBy(f => f.AreaIndex).ToList(); }

        object Value(System.Collections.IList rows, int index, PivotGridField f)
        {
            if (f.UnboundType != UnboundColumnType.Bound || !string.IsNullOrEmpty(f.UnboundExpression))
            {
                if (!string.IsNullOrEmpty(f.UnboundExpression))
                    return CriteriaOperator.Parse(f.UnboundExpression).Eval(n => DataValues.Get(rows[index], n));
                var e = new CustomFieldDataEventArgs(f, index, rows[index]);
                CustomUnboundFieldData?.Invoke(this, e);
                return e.Value;
            }
            var v = DataValues.Get(rows[index], f.FieldName);
            if (v == null && CustomUnboundFieldData != null && !string.IsNullOrEmpty(f.UnboundFieldName) && f.UnboundFieldName == f.FieldName)
            {
                var e = new CustomFieldDataEventArgs(f, index, rows[index]);
                CustomUnboundFieldData(this, e);
                v = e.Value;
            }
            return v;
        }

        public void RefreshData()
        {
            if (updating > 0 || dataSource == null) return;
            var r = Compute();
            table.Columns.Clear();
            foreach (var f in r.RowFields) table.Columns.Add(f.Name ?? f.FieldName, f.GetCaption());
            var colKeys = r.ColumnKeys;
            foreach (var ck in colKeys)
                foreach (var df in r.DataFields)
                    table.Columns.Add("", string.Join(" ", ck.Values.Select((v, i) => FieldText(r.ColumnFields[i], v)).Concat(r.DataFields.Count > 1 || ck.Values.Length == 0 ? new[] { df.GetCaption() } : new string[0])));
            // Grand total captions are fixed Dutch text in this stub, while DevExpress takes them
            // from its localizer.
            foreach (var df in r.DataFields) table.Columns.Add("", "Eindtotaal " + df.GetCaption());
            foreach (var rk in r.RowKeys.Concat(new[] { (PivotKey)null }))
            {
                var line = new List<object>();
                if (rk == null) { line.Add("Eindtotaal"); line.AddRange(Enumerable.Repeat<object>("", Math.Max(0, r.RowFields.Count - 1))); }
                else line.AddRange(rk.Values.Select((v, i) => (object)FieldText(r.RowFields[i], v)));
                foreach (var ck in colKeys) for (int d = 0; d < r.DataFields.Count; d++) line.Add(CellText(r.DataFields[d], r.GetCellValue(rk, ck, d)));
                for (int d = 0; d < r.DataFields.Count; d++) line.Add(CellText(r.DataFields[d], r.GetCellValue(rk, null, d)));
                if (table.Columns.Count > 0) table.Rows.Add(line.Take(table.Columns.Count).ToArray());
            }
            DataComputed?.Invoke(this, EventArgs.Empty);
        }

        internal string FieldText(PivotGridField f, object value)
        {
            var e = new PivotFieldDisplayTextEventArgs(f, value, f.FormatValue(value));
            FieldValueDisplayText?.Invoke(this, e);
            return e.DisplayText;
        }
        string CellText(PivotGridField f, object value)
        {
            var e = new PivotCellDisplayTextEventArgs(f, value, f.FormatCell(value));
            CustomCellDisplayText?.Invoke(this, e);
            return e.DisplayText;
        }

        /// <summary>Writes the fields' layout: area, position, visibility, width, grouping.</summary>
        public void SaveLayoutToStream(Stream stream) { SaveLayoutToStream(stream, null); }
        /// <summary>
        /// The options argument is ignored here, while DevExpress uses it to choose which layout
        /// settings to save.
        /// </summary>
        public void SaveLayoutToStream(Stream stream, DevExpress.Utils.OptionsLayoutBase options)
        {
            new XDocument(new XElement("PivotLayout", Fields.Select(f => new XElement("Field",
                new XAttribute("Name", f.Name ?? ""), new XAttribute("FieldName", f.FieldName ?? ""), new XAttribute("Area", f.Area),
                new XAttribute("AreaIndex", f.AreaIndex), new XAttribute("Visible", f.Visible), new XAttribute("Width", f.Width),
                new XAttribute("GroupInterval", f.GroupInterval), new XAttribute("SummaryType", f.SummaryType))))).Save(stream);
        }
        public void SaveLayoutToXml(string xmlFile) { using (var s = File.Create(xmlFile)) SaveLayoutToStream(s); }
        public void RestoreLayoutFromXml(string xmlFile) { using (var s = File.OpenRead(xmlFile)) RestoreLayoutFromStream(s); }
        /// <summary>
        /// The options argument is ignored here, while DevExpress uses it to choose which layout
        /// settings to restore.
        /// </summary>
        public void RestoreLayoutFromStream(Stream stream, DevExpress.Utils.OptionsLayoutBase options) { RestoreLayoutFromStream(stream); }
        public void RestoreLayoutFromStream(Stream stream)
        {
            var doc = XDocument.Load(stream);
            updating++;
            try
            {
                foreach (var x in doc.Root.Elements("Field"))
                {
                    var f = Fields.FirstOrDefault(k => !string.IsNullOrEmpty(k.Name) && k.Name == (string)x.Attribute("Name")) ?? Fields[(string)x.Attribute("FieldName")];
                    if (f == null) continue;
                    f.Area = (PivotArea)Enum.Parse(typeof(PivotArea), (string)x.Attribute("Area"));
                    f.AreaIndex = (int)x.Attribute("AreaIndex");
                    f.Visible = (bool)x.Attribute("Visible");
                    f.Width = (int)x.Attribute("Width");
                    f.GroupInterval = (PivotGroupInterval)Enum.Parse(typeof(PivotGroupInterval), (string)x.Attribute("GroupInterval"));
                    f.SummaryType = (PivotSummaryType)Enum.Parse(typeof(PivotSummaryType), (string)x.Attribute("SummaryType"));
                }
            }
            finally { updating--; }
            RefreshData();
        }

        /// <summary>
        /// In this stub all three write the shown table as comma-separated text, while DevExpress
        /// writes real XLSX and XLS workbooks from ExportToXlsx and ExportToXls.
        /// </summary>
        public void ExportToXlsx(string filePath, object options = null) { Export(filePath, ","); }
        public void ExportToXls(string filePath, object options = null) { Export(filePath, ","); }
        public void ExportToCsv(string filePath, object options = null) { Export(filePath, ","); }
        public void ExportToText(string filePath) { Export(filePath, "\t"); }

        /// <summary>Writes the shown summary table as delimited text.</summary>
        void Export(string filePath, string sep)
        {
            RefreshData();
            using (var w = new StreamWriter(filePath))
            {
                w.WriteLine(string.Join(sep, table.Columns.Cast<DataGridViewColumn>().Select(c => c.HeaderText)));
                foreach (DataGridViewRow r in table.Rows) w.WriteLine(string.Join(sep, r.Cells.Cast<DataGridViewCell>().Select(c => Convert.ToString(c.Value, CultureInfo.CurrentCulture))));
            }
        }
    }
}

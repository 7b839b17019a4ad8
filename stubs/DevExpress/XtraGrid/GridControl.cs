/*
 * Stands in for the DevExpress grid by showing rows in one WinForms DataGridView in virtual mode,
 * where DevExpress draws its own views. RefreshView turns the main view's visible columns into
 * table columns and flattens rows into shownRows: group rows, rows of expanded groups, and each
 * expanded master row followed by its detail rows, indented one level deeper. CellValueNeeded asks
 * the owning view for each cell's text, and table events go back to the views as focus, click,
 * key, mouse, edit and paint events. The filling flag keeps the table's own moves during a refill
 * from reaching the views.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Linq;
using System.Windows.Forms;
using DevExpress.XtraGrid.Columns;
using DevExpress.XtraGrid.Views.Base;

namespace DevExpress.XtraGrid
{
    /// <summary>Shows the rows of its DataSource through the visible columns of its main view (in a plain DataGridView).</summary>
    public class GridControl : UserControl, ISupportInitialize, DevExpress.XtraEditors.INavigatableControl
    {
        public const int InvalidRowHandle = int.MinValue;
        public const int NewItemRowHandle = int.MinValue + 1;
        public const int AutoFilterRowHandle = int.MinValue + 2;

        readonly DataGridView table = new DataGridView();
        object dataSource; string dataMember; BaseView mainView; bool filling;

        public GridControl()
        {
            ViewCollection = new ViewRepositoryCollection(this);
            LevelTree = new GridLevelNode();
            table.Dock = DockStyle.Fill;
            table.BackgroundColor = System.Drawing.SystemColors.Window;
            table.ReadOnly = true;
            table.AllowUserToAddRows = false;
            table.AllowUserToDeleteRows = false;
            table.RowHeadersVisible = false;
            table.SelectionMode = DataGridViewSelectionMode.FullRowSelect;
            table.AutoGenerateColumns = false;
            table.VirtualMode = true;
            table.CellValueNeeded += (s, e) => e.Value = CellText(e.RowIndex, e.ColumnIndex);
            table.CurrentCellChanged += (s, e) =>
            {
                if (filling || table.CurrentCell == null || View == null) return;
                // the table moves its current cell by itself when shown or refilled: keep the view's focused row then
                if (!table.Focused) { if (table.IsHandleCreated) table.BeginInvoke((Action)(() => ShowFocus(FocusedView as ColumnView))); return; }
                var v = ViewAt(table.CurrentCell.RowIndex);
                focusedView = v;
                v.FocusedRowHandle = HandleAt(table.CurrentCell.RowIndex);
                FocusColumn(v, table.CurrentCell.ColumnIndex);
            };
            table.SelectionChanged += (s, e) => { if (!filling && View != null && table.SelectedRows.Count > 1) View.SetSelection(table.SelectedRows.Cast<DataGridViewRow>().Where(r => ViewAt(r.Index) == View).Select(r => HandleAt(r.Index)).Where(h => h >= 0)); };
            table.CellClick += (s, e) => { if (e.RowIndex >= 0) RowClicked(ViewAt(e.RowIndex), HandleAt(e.RowIndex), 1); };
            // the mark before a master row's first cell opens or closes its detail
            table.CellMouseClick += (s, e) =>
            {
                int h = HandleAt(e.RowIndex);
                if (e.ColumnIndex == 0 && e.X < 24 && ViewAt(e.RowIndex) is Views.Grid.GridView g && g.CanExpandMasterRow(h)) g.SetMasterRowExpanded(h, !g.GetMasterRowExpanded(h));
            };
            table.CellDoubleClick += (s, e) =>
            {
                if (e.RowIndex < 0) return;
                int h = HandleAt(e.RowIndex);
                if (ViewAt(e.RowIndex) is Views.Grid.GridView g && g.IsGroupRow(h)) g.SetRowExpanded(h, !g.GetRowExpanded(h)); // a double-clicked group row opens or closes
                else RowClicked(ViewAt(e.RowIndex), h, 2);
            };
            table.KeyDown += (s, e) => { ProcessGridKey?.Invoke(this, e); if (e.Handled) return; OnKeyDown(e); mainView?.RaiseKeyDown(e); };
            table.KeyUp += (s, e) => { OnKeyUp(e); mainView?.RaiseKeyUp(e); };
            table.KeyPress += (s, e) => { OnKeyPress(e); mainView?.RaiseKeyPress(e); };
            table.MouseDown += (s, e) => { OnMouseDown(e); mainView?.RaiseMouse(0, e); };
            table.MouseUp += (s, e) => { OnMouseUp(e); mainView?.RaiseMouse(1, e); };
            table.MouseMove += (s, e) => { mainView?.RaiseMouse(2, e); };
            table.CellBeginEdit += (s, e) => { var v = ViewAt(e.RowIndex); if (v != null && !v.RaiseShowingEditor()) e.Cancel = true; };
            table.CellBeginEdit += (s, e) => { if (!e.Cancel) ViewAt(e.RowIndex)?.RaiseShownEditor(); };
            table.CellValuePushed += (s, e) => { var v = ViewAt(e.RowIndex); var c = ColumnOf(v, e.ColumnIndex); if (c != null) v.SetRowCellValue(HandleAt(e.RowIndex), c, Parse(c, e.Value)); };
            table.RowValidated += (s, e) => { var v = ViewAt(e.RowIndex); if (!filling && v != null && v.FocusedRowHandle == HandleAt(e.RowIndex) && table.IsCurrentRowDirty) v.UpdateCurrentRow(); };
            table.CellFormatting += (s, e) =>
            {
                if (e.ColumnIndex == 0 && e.RowIndex >= 0 && e.RowIndex < shownRows.Count && shownRows[e.RowIndex].Level > 0) e.CellStyle.Padding = new Padding(16 * shownRows[e.RowIndex].Level, 0, 0, 0); // detail rows stand indented under their master row
                var gv = ViewAt(e.RowIndex) as Views.Grid.GridView;
                var c = ColumnOf(gv, e.ColumnIndex);
                if (c == null) return;
                var a = gv.CellAppearance(HandleAt(e.RowIndex), c);
                if (!a.BackColor.IsEmpty) e.CellStyle.BackColor = a.BackColor;
                if (!a.ForeColor.IsEmpty) e.CellStyle.ForeColor = a.ForeColor;
                if (a.Font != null) e.CellStyle.Font = a.Font;
            };
            table.MouseClick += (s, e) => { if (e.Button == MouseButtons.Right && ViewAt(table.HitTest(e.X, e.Y).RowIndex) is Views.Grid.GridView gv) gv.RaisePopupMenu(e.Location); };
            table.CellPainting += (s, e) =>
            {
                var gv = ViewAt(e.RowIndex) as Views.Grid.GridView;
                var c = ColumnOf(gv, e.ColumnIndex);
                if (c == null || e.RowIndex < 0) return;
                int h = HandleAt(e.RowIndex);
                if (gv.IsGroupRow(h)) { PaintGroupCell(gv, h, e); return; }
                var a = gv.CellAppearance(h, c);
                if (a.Font == null) a.Font = e.CellStyle.Font;
                if (a.ForeColor.IsEmpty) a.ForeColor = e.CellStyle.ForeColor;
                if (a.BackColor.IsEmpty) a.BackColor = e.CellStyle.BackColor;
                e.Handled = gv.RaiseCustomDrawCell(new RowCellCustomDrawEventArgs(h, c, gv.GetRowCellValue(h, c), Convert.ToString(e.FormattedValue), e.CellBounds, e.Graphics, a, () => e.Paint(e.ClipBounds, DataGridViewPaintParts.All)));
            };
            Controls.Add(table);
            Controls.Add(new Scrolling.VCrkScrollBar(table));
            EmbeddedNavigator.NavigatableControl = this;
            Controls.Add(EmbeddedNavigator);
        }

        ColumnView View { get { return mainView as ColumnView; } }

        protected override void OnLoad(EventArgs e)
        {
            base.OnLoad(e);
            RefreshView();
            if (View != null) ShowFocus(View);
        }

        public object DataSource
        {
            get { return dataSource; }
            set
            {
                dataSource = value; Follow(value);
                if (View is Views.Grid.GridView master && !master.Updating) master.CollapseAllDetails(); // a new data source closes the details
                // a view without columns gets one per field of the rows, as its designer did not give any
                if (View != null && View.Columns.Count == 0 && View.OptionsBehavior.AutoPopulateColumns) View.PopulateColumns();
                RefreshDataSource(); mainView?.RaiseDataSourceChanged(); DataSourceChanged?.Invoke(this, EventArgs.Empty);
            }
        }
        public string DataMember { get { return dataMember; } set { dataMember = value; Follow(dataSource); RefreshDataSource(); } }
        public event EventHandler DataSourceChanged;
        public event KeyEventHandler ProcessGridKey;
        public event EventHandler<ViewOperationEventArgs> ViewRegistered;
        public event EventHandler<ViewOperationEventArgs> ViewRemoved;

        IBindingList bound;
        /// <summary>Follows the bound list (a DataTable's view) as DevExpress does: rows added, removed or reset show at once, a changed row is repainted; not while the view is updating (its EndUpdate refreshes).</summary>
        void Follow(object source)
        {
            if (bound != null) bound.ListChanged -= BoundListChanged;
            bound = (source is System.Data.DataSet || source is System.Data.DataTable ? DevExpress.Data.DataValues.Rows(source, dataMember) : source) as IBindingList;
            if (bound != null) bound.ListChanged += BoundListChanged;
        }
        void BoundListChanged(object sender, ListChangedEventArgs e)
        {
            if (filling || View == null || View.Updating) return;
            if (e.ListChangedType == ListChangedType.ItemChanged) table.Invalidate(); else RefreshDataSource();
        }
        protected override void Dispose(bool disposing) { if (disposing) Follow(null); base.Dispose(disposing); }

        public BaseView MainView
        {
            get { return mainView; }
            set { mainView = value; if (value != null) { value.GridControl = this; if (!ViewCollection.Contains(value)) ViewCollection.Add(value); RefreshDataSource(); } }
        }
        public BaseView DefaultView { get { return mainView; } }
        BaseView focusedView;
        /// <summary>The view of the current row: the main view or a detail clone.</summary>
        public BaseView FocusedView { get { return focusedView ?? mainView; } set { focusedView = value; } }
        internal void RaiseViewRegistered(BaseView view) { ViewRegistered?.Invoke(this, new ViewOperationEventArgs(view)); }
        internal void RaiseViewRemoved(BaseView view) { if (focusedView == view) focusedView = null; ViewRemoved?.Invoke(this, new ViewOperationEventArgs(view)); }
        public ViewRepositoryCollection ViewCollection { get; private set; }
        public ViewRepositoryCollection Views { get { return ViewCollection; } }
        public GridLevelNode LevelTree { get; private set; }
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Content)] // lets VB write Handles grid.EmbeddedNavigator.ButtonClick
        public DevExpress.XtraEditors.ControlNavigator EmbeddedNavigator { get; } = new DevExpress.XtraEditors.ControlNavigator { Dock = DockStyle.Bottom, Visible = false };

        /// <summary>Shows the navigator under the rows; its buttons act on the main view unless a ButtonClick handler takes them.</summary>
        public bool UseEmbeddedNavigator
        {
            get { return EmbeddedNavigator.Visible; }
            set { EmbeddedNavigator.Visible = value; }
        }

        void DevExpress.XtraEditors.INavigatableControl.DoAction(DevExpress.XtraEditors.NavigatorButtonType type)
        {
            var view = View;
            if (view == null) return;
            // NextPage and PrevPage move a fixed 10 rows here, where DevExpress moves by the rows
            // one page shows. Button types not listed do nothing, while DevExpress also acts on
            // its edit and cancel-edit buttons.
            switch (type)
            {
                case DevExpress.XtraEditors.NavigatorButtonType.First: view.MoveFirst(); break;
                case DevExpress.XtraEditors.NavigatorButtonType.Last: view.MoveLast(); break;
                case DevExpress.XtraEditors.NavigatorButtonType.Next: view.MoveNext(); break;
                case DevExpress.XtraEditors.NavigatorButtonType.Prev: view.MovePrev(); break;
                case DevExpress.XtraEditors.NavigatorButtonType.NextPage: view.MoveBy(10); break;
                case DevExpress.XtraEditors.NavigatorButtonType.PrevPage: view.MoveBy(-10); break;
                case DevExpress.XtraEditors.NavigatorButtonType.Append: view.AddNewRow(); break;
                case DevExpress.XtraEditors.NavigatorButtonType.Remove: view.DeleteRow(view.FocusedRowHandle); break;
                case DevExpress.XtraEditors.NavigatorButtonType.EndEdit: view.UpdateCurrentRow(); break;
            }
        }
        public DevExpress.XtraEditors.Repository.RepositoryItemCollection RepositoryItems { get; } = new DevExpress.XtraEditors.Repository.RepositoryItemCollection();
        public object MenuManager { get; set; }
        public DevExpress.Utils.ToolTipController ToolTipController { get; set; }

        /// <summary>Row and column under a point of the shown table.</summary>
        internal Views.Grid.ViewInfo.GridHitInfo HitTest(ColumnView view, System.Drawing.Point pt)
        {
            var hit = table.HitTest(pt.X, pt.Y);
            var v = hit.RowIndex >= 0 ? ViewAt(hit.RowIndex) : view;
            return new Views.Grid.ViewInfo.GridHitInfo { View = v, HitPoint = pt, RowHandle = hit.RowIndex >= 0 ? HandleAt(hit.RowIndex) : InvalidRowHandle, Column = ColumnOf(v, hit.ColumnIndex) };
        }
        public bool ShowOnlyPredefinedDetails { get; set; }

        internal void AttachView(BaseView view) { if (!ViewCollection.Contains(view)) ViewCollection.Add(view); if (mainView == null) mainView = view; }

        public void RefreshDataSource() { mainView?.RefreshData(); }
        public void BeginUpdate() { mainView?.BeginUpdate(); }
        public void EndUpdate() { mainView?.EndUpdate(); }
        public void BeginInit() { }
        public void EndInit() { RefreshDataSource(); }
        public void ForceInitialize() { RefreshDataSource(); }

        GridColumn[] shown = new GridColumn[0];

        /// <summary>Rebuilds the table's columns from the main view's visible columns and its row count.</summary>
        internal void RefreshView()
        {
            var view = View;
            if (view == null) return;
            filling = true;
            try
            {
                var cols = view.VisibleColumnsInOrder;
                if (!cols.SequenceEqual(shown))
                {
                    table.Rows.Clear();
                    table.Columns.Clear();
                    foreach (var c in cols)
                        table.Columns.Add(new DataGridViewTextBoxColumn { HeaderText = c.GetCaption(), Width = Math.Max(20, c.Width), Name = c.Name ?? c.FieldName, ReadOnly = !c.OptionsColumn.AllowEdit || c.OptionsColumn.ReadOnly });
                    shown = cols;
                }
                else for (int i = 0; i < cols.Length; i++) table.Columns[i].HeaderText = cols[i].GetCaption();
                table.ReadOnly = !view.Editable;
                table.MultiSelect = view.MultiSelect;
                shownRows = ShownRows(view, 0, new List<ShownRow>());
                table.RowCount = cols.Length == 0 ? 0 : shownRows.Count;
                table.Invalidate();
            }
            finally { filling = false; }
        }

        // the table's rows, top to bottom: the row handles shown of the main view (group rows, and the rows of expanded groups),
        // each expanded master row followed by the rows of its detail view, one level deeper
        struct ShownRow { public ColumnView View; public int Handle, Level; }
        List<ShownRow> shownRows = new List<ShownRow>();
        int HandleAt(int index) { return index >= 0 && index < shownRows.Count ? shownRows[index].Handle : InvalidRowHandle; }
        ColumnView ViewAt(int index) { return index >= 0 && index < shownRows.Count ? shownRows[index].View : View; }
        static List<ShownRow> ShownRows(ColumnView view, int level, List<ShownRow> rows)
        {
            if (view.RootGroups.Count == 0) for (int h = 0; h < view.RowCount; h++) AddRow(view, h, level, rows);
            else foreach (var g in view.RootGroups) AddGroup(view, g, level, rows);
            return rows;
        }
        static void AddGroup(ColumnView view, int handle, int level, List<ShownRow> rows)
        {
            rows.Add(new ShownRow { View = view, Handle = handle, Level = level });
            var g = view.GroupOf(handle);
            if (g.Expanded) foreach (var child in g.Children) { if (child < 0) AddGroup(view, child, level, rows); else AddRow(view, child, level, rows); }
        }
        static void AddRow(ColumnView view, int handle, int level, List<ShownRow> rows)
        {
            rows.Add(new ShownRow { View = view, Handle = handle, Level = level });
            if ((view as Views.Grid.GridView)?.GetDetailView(handle, 0) is ColumnView detail) ShownRows(detail, level + 1, rows);
        }

        internal void ShowFocus(ColumnView view)
        {
            if (view != FocusedView || filling || table.ColumnCount == 0) return;
            int h = shownRows.FindIndex(r => r.View == view && r.Handle == view.FocusedRowHandle);
            if (h < 0 || h >= table.RowCount) return;
            filling = true;
            try { table.CurrentCell = table.Rows[h].Cells[Math.Max(0, table.CurrentCell?.ColumnIndex ?? 0)]; table.Invalidate(); }
            catch (InvalidOperationException) { }
            finally { filling = false; }
        }

        /// <summary>A group row is one band across the table (open/closed mark, group text, row count): each cell paints its part of it.</summary>
        void PaintGroupCell(Views.Grid.GridView gv, int h, DataGridViewCellPaintingEventArgs e)
        {
            var a = gv.CellAppearance(h, ColumnOf(gv, e.ColumnIndex));
            int left = e.CellBounds.X - table.Columns.Cast<DataGridViewColumn>().Where(k => k.Visible && k.DisplayIndex < table.Columns[e.ColumnIndex].DisplayIndex).Sum(k => k.Width);
            var band = new System.Drawing.Rectangle(left, e.CellBounds.Y, table.Columns.GetColumnsWidth(DataGridViewElementStates.Visible), e.CellBounds.Height - 1);
            var text = (gv.GetRowExpanded(h) ? "[-] " : "[+] ") + new string(' ', 4 * gv.GetRowLevel(h)) + gv.GetGroupRowDisplayText(h) + " (" + gv.GetChildRowCount(h) + ")";
            var state = e.Graphics.Save();
            e.Graphics.SetClip(e.CellBounds);
            using (var b = new System.Drawing.SolidBrush(a.BackColor.IsEmpty ? System.Drawing.SystemColors.Control : a.BackColor)) e.Graphics.FillRectangle(b, e.CellBounds);
            TextRenderer.DrawText(e.Graphics, text, table.Font, band, a.ForeColor.IsEmpty ? table.ForeColor : a.ForeColor, TextFormatFlags.Left | TextFormatFlags.VerticalCenter | TextFormatFlags.NoClipping);
            e.Graphics.Restore(state);
            e.Handled = true;
        }

        /// <summary>A cell's text (group rows paint their text across the row instead); a master row's first cell begins with its open/closed mark.</summary>
        object CellText(int index, int col)
        {
            var view = ViewAt(index); int handle = HandleAt(index);
            var c = ColumnOf(view, col);
            if (c == null || view.IsGroupRow(handle)) return null;
            var text = view.GetRowCellDisplayText(handle, c);
            var gv = view as Views.Grid.GridView;
            return col == 0 && gv != null && gv.CanExpandMasterRow(handle) ? (gv.GetMasterRowExpanded(handle) ? "[-] " : "[+] ") + text : text;
        }
        GridColumn ColumnAt(int index) { return index >= 0 && index < shown.Length ? shown[index] : null; }
        /// <summary>The column of a view that a table column shows: the main view's, or the detail view's column of the same field.</summary>
        GridColumn ColumnOf(ColumnView view, int index)
        {
            // Detail views get no nested grid of their own here, unlike DevExpress. Their cells
            // follow the main view's column layout, so a main column whose field the detail view
            // lacks or hides stays blank for detail rows.
            var c = ColumnAt(index);
            if (c == null || view == null || view == View) return view == null ? null : c;
            var d = view.Columns.ColumnByFieldName(c.FieldName);
            return d != null && d.Visible ? d : null;
        }
        void FocusColumn(ColumnView view, int index)
        {
            var c = ColumnOf(view, index);
            if (c == null || c == view.FocusedColumn) return;
            var old = view.FocusedColumn; view.FocusedColumn = c; view.RaiseFocusedColumnChanged(old);
        }

        /// <summary>
        /// Stands in for DevExpress's cell editors: pushed text is converted to the type of the
        /// focused row's current value in the current culture, so with an int value "12" gives 12.
        /// Text that throws a FormatException keeps the old value.
        /// </summary>
        static object Parse(GridColumn c, object text)
        {
            var old = c.View.GetFocusedRowCellValue(c);
            if (old == null || text == null || old.GetType() == text.GetType()) return text;
            try { return Convert.ChangeType(text, old.GetType(), System.Globalization.CultureInfo.CurrentCulture); } catch (FormatException) { return old; }
        }

        void RowClicked(ColumnView view, int row, int clicks)
        {
            if (view == null) return;
            var pos = table.PointToClient(Cursor.Position);
            var me = new MouseEventArgs(MouseButtons.Left, clicks, pos.X, pos.Y, 0);
            if (view is Views.Grid.GridView gv) gv.RaiseRowClick(new Views.Grid.RowClickEventArgs(me, row));
            if (clicks == 2) view.RaiseDoubleClick(me); else view.RaiseClick(me);
        }

        /// <summary>
        /// Print preview and printing do nothing in this stub, unlike DevExpress, which shows a
        /// preview window or prints the grid.
        /// </summary>
        public void ShowPrintPreview() { }
        public void ShowRibbonPrintPreview() { }
        public void Print() { }
        /// <summary>
        /// Every export writes delimited text, commas for Xlsx, Xls and Csv and tabs for Text, Pdf
        /// and Html, where DevExpress writes each named format. Quote wraps a field holding the
        /// separator or a quote: a,b becomes "a,b".
        /// </summary>
        public void ExportToXlsx(string filePath) { Export(filePath, ","); }
        public void ExportToXls(string filePath) { Export(filePath, ","); }
        public void ExportToCsv(string filePath) { Export(filePath, ","); }
        public void ExportToText(string filePath) { Export(filePath, "\t"); }
        public void ExportToPdf(string filePath) { Export(filePath, "\t"); }
        public void ExportToHtml(string filePath) { Export(filePath, "\t"); }

        /// <summary>Writes the visible columns and rows as delimited text.</summary>
        void Export(string filePath, string sep)
        {
            var view = View;
            // The file is created before the view is checked, so with no main view it is left
            // empty.
            using (var w = new System.IO.StreamWriter(filePath))
            {
                if (view == null) return;
                var cols = view.VisibleColumnsInOrder;
                w.WriteLine(string.Join(sep, cols.Select(c => Quote(c.GetCaption(), sep))));
                for (int h = 0; h < view.RowCount; h++)
                    w.WriteLine(string.Join(sep, cols.Select(c => Quote(view.GetRowCellDisplayText(h, c), sep))));
            }
        }
        static string Quote(string s, string sep) { s = s ?? ""; return s.Contains(sep) || s.Contains("\"") ? "\"" + s.Replace("\"", "\"\"") + "\"" : s; }
    }
}

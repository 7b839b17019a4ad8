/*
 * Imitates a grid column view over an in-memory list. RefreshData reads the data source rows and
 * keeps those that pass the filter and CustomRowFilter. It sorts them by grouped columns, then by
 * sorted columns, and splits them into nested group rows with negative handles. Data row handles
 * are positions in that sorted list and map back to source indexes. Unbound cell values are stored
 * by source index and column.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Xml.Linq;
using DevExpress.Data;
using DevExpress.Data.Filtering;
using DevExpress.XtraGrid.Columns;

namespace DevExpress.XtraGrid.Views.Base
{
    /// <summary>A view with columns: filters and sorts the data source rows, keeps the focused and selected rows, unbound values and the column layout.</summary>
    public class ColumnView : BaseView
    {
        IList source = new object[0];
        List<int> handles = new List<int>();
        readonly HashSet<int> selected = new HashSet<int>();
        readonly Dictionary<Tuple<int, GridColumn>, object> unbound = new Dictionary<Tuple<int, GridColumn>, object>();
        int focused = GridControl.InvalidRowHandle;
        int updating;
        string filter = "";

        public ColumnView() { Columns = new GridColumnCollection(this); SortInfo = new GridColumnSortInfoCollection(this); }

        public GridColumnCollection Columns { get; private set; }
        public ColumnViewOptionsBehavior OptionsBehavior { get; } = new ColumnViewOptionsBehavior();
        public ColumnViewOptionsFilter OptionsFilter { get; } = new ColumnViewOptionsFilter();
        public ColumnViewOptionsFind OptionsFind { get; } = new ColumnViewOptionsFind();
        public ColumnViewOptionsSelection OptionsSelection { get; } = new ColumnViewOptionsSelection();
        public ColumnViewOptionsCustomization OptionsCustomization { get; } = new ColumnViewOptionsCustomization();
        public ColumnViewOptionsMenu OptionsMenu { get; } = new ColumnViewOptionsMenu();
        public ColumnViewOptionsPrint OptionsPrint { get; } = new ColumnViewOptionsPrint();
        public ColumnViewOptionsClipboard OptionsClipboard { get; } = new ColumnViewOptionsClipboard();
        public ColumnViewOptionsEditForm OptionsEditForm { get; } = new ColumnViewOptionsEditForm();
        public OptionsLayoutGrid OptionsLayout { get; } = new OptionsLayoutGrid();
        public object Images { get; set; }
        public DevExpress.XtraEditors.BaseEdit ActiveEditor { get; internal set; }
        public BaseGridController DataController { get; } = new BaseGridController();
        public int ViewRowHandleToDataSourceIndex(int rowHandle) { return GetDataSourceRowIndex(rowHandle); }
        public GridColumnSortInfoCollection SortInfo { get; private set; }
        public GridColumn FocusedColumn { get; set; }
        public bool ActiveFilterEnabled { get; set; } = true;

        public string ActiveFilterString
        {
            get { return filter; }
            set { filter = value ?? ""; criteria = CriteriaOperator.Parse(filter); if (updating == 0) RefreshData(); ColumnFilterChanged?.Invoke(this, EventArgs.Empty); }
        }
        CriteriaOperator criteria;
        public CriteriaOperator ActiveFilterCriteria
        {
            get { return criteria; }
            set { ActiveFilterString = CriteriaOperator.ToString(value); }
        }
        public void ClearColumnsFilter() { ActiveFilterString = ""; }

        public event EventHandler<FocusedRowChangedEventArgs> FocusedRowChanged;
        public event EventHandler<FocusedColumnChangedEventArgs> FocusedColumnChanged;
        public event EventHandler<CellValueChangedEventArgs> CellValueChanged;
        public event EventHandler<CellValueChangedEventArgs> CellValueChanging;
        public event EventHandler<CustomColumnDisplayTextEventArgs> CustomColumnDisplayText;
        public event EventHandler<CustomColumnDataEventArgs> CustomUnboundColumnData;
        public event EventHandler<CustomColumnSortEventArgs> CustomColumnSort;
        public event EventHandler<RowFilterEventArgs> CustomRowFilter;
        public event EventHandler<RowObjectEventArgs> RowUpdated;
        public event EventHandler<SelectionChangedEventArgs> SelectionChanged;
        public event EventHandler ColumnFilterChanged;
        public event EventHandler EndSorting;
        public event CancelEventHandler ShowingEditor;
        public event EventHandler ShownEditor;
        public event EventHandler RowCountChanged;
        public event EventHandler AsyncCompleted;
        public event EventHandler Layout;
        public event EventHandler<DevExpress.Utils.LayoutUpgradeEventArgs> LayoutUpgrade;
        public event EventHandler<RowDeletingEventArgs> RowDeleting;
        public event EventHandler<RowDeletedEventArgs> RowDeleted;
        public event EventHandler<DevExpress.XtraEditors.Controls.InvalidValueExceptionEventArgs> InvalidValueException;

        public override void BeginUpdate() { updating++; }
        public override void EndUpdate() { if (updating > 0 && --updating == 0) RefreshData(); }
        public override void BeginInit() { updating++; }
        public override void EndInit() { if (updating > 0) updating--; }

        internal IList SourceRows { get { return source; } }
        internal bool Updating { get { return updating > 0; } }

        /// <summary>Takes a pattern view's name, settings, columns and event handlers (a detail clone does).</summary>
        internal void CopyFrom(ColumnView pattern)
        {
            Name = pattern.Name;
            CopySettings(pattern, this);
            foreach (var c in pattern.Columns)
            {
                var copy = new GridColumn { ColumnEdit = c.ColumnEdit, Tag = c.Tag };
                Columns.Add(copy);
                CopySettings(c, copy);
            }
            for (var t = pattern.GetType(); t != typeof(Component); t = t.BaseType)
                foreach (var f in t.GetFields(System.Reflection.BindingFlags.Instance | System.Reflection.BindingFlags.NonPublic | System.Reflection.BindingFlags.DeclaredOnly))
                    if (typeof(Delegate).IsAssignableFrom(f.FieldType)) f.SetValue(this, f.GetValue(pattern));
        }
        // plain values, and those of the Options... and DisplayFormat objects
        static void CopySettings(object from, object to)
        {
            foreach (var p in from.GetType().GetProperties())
            {
                if (p.GetIndexParameters().Length > 0 || !p.CanRead) continue;
                if (p.CanWrite && (p.PropertyType.IsValueType || p.PropertyType == typeof(string)) && p.DeclaringType != typeof(ColumnView) && p.DeclaringType != typeof(BaseView)) p.SetValue(to, p.GetValue(from));
                else if (!p.CanWrite && (p.Name.StartsWith("Options") || p.Name == "DisplayFormat")) CopySettings(p.GetValue(from), p.GetValue(to));
            }
        }

        /// <summary>Reloads the rows from the data source, then filters, sorts and shows them; the focused row stays on the same data row.</summary>
        public override void RefreshData()
        {
            object focusedRow = GetRow(focused);
            source = DataValues.Rows(DataSource ?? GridControl?.DataSource, GridControl?.DataMember);
            if (updating > 0) return;
            int oldCount = handles.Count;
            // while the rows are filtered, each data source row is its own row handle (CustomRowFilter handlers read GetRow(GetRowHandle(e.ListSourceRow)))
            handles = Enumerable.Range(0, source.Count).ToList();
            var rows = new List<int>();
            for (int i = 0; i < source.Count; i++) if (Fits(i)) rows.Add(i);
            var sorted = Columns.Where(c => c.GroupIndex >= 0).OrderBy(c => c.GroupIndex)
                .Concat(Columns.Where(c => c.GroupIndex < 0 && c.SortOrder != ColumnSortOrder.None).OrderBy(c => c.SortIndex < 0 ? int.MaxValue : c.SortIndex)).ToList();
            // each row's value of a sorted or grouped column is read once (unbound handlers may give a new value on each call)
            var keys = sorted.ToDictionary(c => c, c => new Dictionary<int, object>());
            Func<int, GridColumn, object> key = (i, c) => { object v; if (!keys[c].TryGetValue(i, out v)) keys[c][i] = v = GetListSourceRowCellValue(i, c); return v; };
            if (sorted.Count > 0) rows.Sort((a, b) => CompareRows(a, b, sorted, key));
            bool countChanged = rows.Count != oldCount;
            handles = rows;
            BuildGroups(sorted.Where(c => c.GroupIndex >= 0).ToList(), key);
            selected.RemoveWhere(h => h >= handles.Count);
            int newFocus = focusedRow == null ? (handles.Count > 0 ? 0 : GridControl.InvalidRowHandle) : GetRowHandleOf(focusedRow);
            if (newFocus == GridControl.InvalidRowHandle && handles.Count > 0) newFocus = Math.Min(Math.Max(focused, 0), handles.Count - 1);
            if (GridControl != null) GridControl.RefreshView();
            SetFocus(newFocus, focusedRow);
            EndSorting?.Invoke(this, EventArgs.Empty);
            if (RootGroups.Count > 0) (this as Views.Grid.GridView)?.RaiseEndGrouping();
            if (countChanged) RowCountChanged?.Invoke(this, EventArgs.Empty);
            AsyncCompleted?.Invoke(this, EventArgs.Empty);
        }

        int GetRowHandleOf(object row)
        {
            for (int h = 0; h < handles.Count; h++) if (Equals(source[handles[h]], row)) return h;
            return GridControl.InvalidRowHandle;
        }

        bool Fits(int index)
        {
            bool fit = criteria == null || !ActiveFilterEnabled || criteria.Fit(name => FieldValue(index, name));
            if (CustomRowFilter != null)
            {
                var e = new RowFilterEventArgs(index, fit);
                CustomRowFilter(this, e);
                if (e.Handled) return e.Visible;
            }
            return fit;
        }

        object FieldValue(int index, string name)
        {
            var col = Columns.ColumnByFieldName(name);
            return col != null ? GetListSourceRowCellValue(index, col) : DataValues.Get(source[index], name);
        }

        int CompareRows(int a, int b, List<GridColumn> cols, Func<int, GridColumn, object> key)
        {
            foreach (var c in cols)
            {
                object va = key(a, c), vb = key(b, c);
                int r;
                if (c.SortMode == ColumnSortMode.Custom && CustomColumnSort != null)
                {
                    var e = new CustomColumnSortEventArgs(c, va, vb, a, b, c.SortOrder, source[a], source[b]);
                    CustomColumnSort(this, e);
                    r = e.Handled ? e.Result : CriteriaOperator.Cmp(va, vb);
                }
                else if (c.SortMode == ColumnSortMode.DisplayText)
                    r = string.Compare(GetColumnDisplayText(va, c, a), GetColumnDisplayText(vb, c, b), StringComparison.CurrentCultureIgnoreCase);
                else r = CriteriaOperator.Cmp(va, vb);
                if (r != 0) return c.SortOrder == ColumnSortOrder.Descending ? -r : r;
            }
            return a.CompareTo(b);
        }

        // ---- rows and handles ----
        public override int RowCount { get { return handles.Count; } }
        public override int DataRowCount { get { return handles.Count; } }
        public bool IsValidRowHandle(int rowHandle) { return IsDataRow(rowHandle) || IsGroupRow(rowHandle); }
        public bool IsDataRow(int rowHandle) { return rowHandle >= 0 && rowHandle < handles.Count; }
        public bool IsGroupRow(int rowHandle) { return GroupOf(rowHandle) != null; }

        // ---- groups: the rows sorted by the grouped columns fall into nested groups of equal values; group handles run -1, -2, ... top to bottom ----
        internal class GroupRow { public int Level, Parent; public GridColumn Column; public object Value; public bool Expanded; public readonly List<int> Children = new List<int>(); }
        internal readonly List<GroupRow> Groups = new List<GroupRow>();
        internal readonly List<int> RootGroups = new List<int>();
        readonly List<int> dataParents = new List<int>();
        internal GroupRow GroupOf(int rowHandle) { return rowHandle < 0 && rowHandle >= -Groups.Count ? Groups[-rowHandle - 1] : null; }
        internal int ParentOf(int rowHandle) { return IsDataRow(rowHandle) && rowHandle < dataParents.Count ? dataParents[rowHandle] : GroupOf(rowHandle)?.Parent ?? GridControl.InvalidRowHandle; }

        void BuildGroups(List<GridColumn> grouped, Func<int, GridColumn, object> key)
        {
            Groups.Clear(); RootGroups.Clear(); dataParents.Clear();
            for (int h = 0; h < handles.Count; h++) dataParents.Add(GridControl.InvalidRowHandle);
            if (grouped.Count > 0) Split(0, handles.Count, 0, grouped, key, GridControl.InvalidRowHandle, RootGroups);
        }
        void Split(int from, int to, int level, List<GridColumn> grouped, Func<int, GridColumn, object> key, int parent, List<int> into)
        {
            for (int h = from; h < to;)
            {
                var value = key(handles[h], grouped[level]);
                int end = h + 1;
                while (end < to && CriteriaOperator.Cmp(key(handles[end], grouped[level]), value) == 0) end++;
                var g = new GroupRow { Level = level, Parent = parent, Column = grouped[level], Value = value };
                Groups.Add(g);
                int gh = -Groups.Count;
                into.Add(gh);
                if (level + 1 < grouped.Count) Split(h, end, level + 1, grouped, key, gh, g.Children);
                else for (int d = h; d < end; d++) { g.Children.Add(d); dataParents[d] = gh; }
                h = end;
            }
        }
        public bool IsNewItemRow(int rowHandle) { return rowHandle == GridControl.NewItemRowHandle; }
        public int GetDataSourceRowIndex(int rowHandle) { return IsDataRow(rowHandle) ? handles[rowHandle] : -1; }
        public int GetRowHandle(int dataSourceIndex) { int h = handles.IndexOf(dataSourceIndex); return h < 0 ? GridControl.InvalidRowHandle : h; }
        /// <summary>
        /// Here a visible index equals the data row handle and group rows get none. In DevExpress,
        /// group rows also take visible indexes, so the two numbers differ once rows are grouped.
        /// </summary>
        public int GetVisibleRowHandle(int visibleIndex) { return IsDataRow(visibleIndex) ? visibleIndex : GridControl.InvalidRowHandle; }
        public int GetVisibleIndex(int rowHandle) { return IsDataRow(rowHandle) ? rowHandle : -1; }
        public int LocateByValue(int startRowHandle, DevExpress.XtraGrid.Columns.GridColumn column, object value)
        {
            for (int h = Math.Max(0, startRowHandle); h < handles.Count; h++) if (CriteriaOperator.Cmp(FieldValue(handles[h], column.FieldName), value) == 0) return h;
            return GridControl.InvalidRowHandle;
        }
        public int LocateByValue(string fieldName, object value)
        {
            for (int h = 0; h < handles.Count; h++) if (CriteriaOperator.Cmp(FieldValue(handles[h], fieldName), value) == 0) return h;
            return GridControl.InvalidRowHandle;
        }

        public override object GetRow(int rowHandle) { return IsDataRow(rowHandle) && handles[rowHandle] < source.Count ? source[handles[rowHandle]] : null; } // a bound list may have lost rows since the handles were made
        public System.Data.DataRow GetDataRow(int rowHandle) { return (GetRow(rowHandle) as System.Data.DataRowView)?.Row; }
        public object GetFocusedRow() { return GetRow(focused); }
        public System.Data.DataRow GetFocusedDataRow() { return GetDataRow(focused); }
        public int GetFocusedDataSourceRowIndex() { return GetDataSourceRowIndex(focused); }

        public int FocusedRowHandle
        {
            get { return focused; }
            set { SetFocus(value, GetRow(focused)); }
        }

        void SetFocus(int handle, object previousRow)
        {
            int old = focused;
            focused = IsValidRowHandle(handle) ? handle : (handles.Count == 0 ? GridControl.InvalidRowHandle : focused);
            if (!IsValidRowHandle(focused) && handles.Count > 0) focused = 0;
            if (old == focused && Equals(previousRow, GetRow(focused))) return;
            if (GridControl != null) GridControl.ShowFocus(this);
            FocusedRowChanged?.Invoke(this, new FocusedRowChangedEventArgs(old, focused));
        }

        public void MoveFirst() { FocusedRowHandle = 0; }
        public void MoveLast() { FocusedRowHandle = handles.Count - 1; }
        public void MoveNext() { if (focused + 1 < handles.Count) FocusedRowHandle = focused + 1; }
        public void MovePrev() { if (focused > 0) FocusedRowHandle = focused - 1; }
        public void MoveBy(int delta) { FocusedRowHandle = Math.Max(0, Math.Min(handles.Count - 1, focused + delta)); }
        public void SelectRow(int rowHandle) { if (IsDataRow(rowHandle) && selected.Add(rowHandle)) RaiseSelection(rowHandle); }
        public void UnselectRow(int rowHandle) { if (selected.Remove(rowHandle)) RaiseSelection(rowHandle); }
        public void SelectAll() { for (int h = 0; h < handles.Count; h++) selected.Add(h); RaiseSelection(GridControl.InvalidRowHandle); }
        public void ClearSelection() { selected.Clear(); RaiseSelection(GridControl.InvalidRowHandle); }
        public bool IsRowSelected(int rowHandle) { return selected.Contains(rowHandle); }
        public int SelectedRowsCount { get { return GetSelectedRows().Length; } }
        void RaiseSelection(int handle)
        {
            if (GridControl != null) GridControl.ShowFocus(this);
            SelectionChanged?.Invoke(this, new SelectionChangedEventArgs(System.ComponentModel.CollectionChangeAction.Refresh, handle));
        }

        /// <summary>Selected row handles in row order; the focused row when none is selected explicitly.</summary>
        public int[] GetSelectedRows()
        {
            if (selected.Count > 0) return selected.OrderBy(h => h).ToArray();
            return IsDataRow(focused) ? new[] { focused } : new int[0];
        }

        internal void SetSelection(IEnumerable<int> rows)
        {
            selected.Clear();
            foreach (var h in rows) selected.Add(h);
            SelectionChanged?.Invoke(this, new SelectionChangedEventArgs(System.ComponentModel.CollectionChangeAction.Refresh, GridControl.InvalidRowHandle));
        }

        // ---- values ----
        public override object GetRowCellValue(int rowHandle, GridColumn column)
        {
            return column == null || !IsDataRow(rowHandle) ? null : GetListSourceRowCellValue(handles[rowHandle], column);
        }
        public object GetRowCellValue(int rowHandle, string fieldName)
        {
            if (!IsDataRow(rowHandle)) return null;
            return FieldValue(handles[rowHandle], fieldName);
        }
        public object GetFocusedRowCellValue(GridColumn column) { return GetRowCellValue(focused, column); }
        public object GetFocusedRowCellValue(string fieldName) { return GetRowCellValue(focused, fieldName); }
        public object GetFocusedValue() { return GetRowCellValue(focused, FocusedColumn); }
        public string GetRowCellDisplayText(int rowHandle, GridColumn column) { return GetColumnDisplayText(GetRowCellValue(rowHandle, column), column, GetDataSourceRowIndex(rowHandle)); }
        public string GetRowCellDisplayText(int rowHandle, string fieldName) { return GetRowCellDisplayText(rowHandle, Columns.ColumnByFieldName(fieldName)); }
        public string GetFocusedRowCellDisplayText(GridColumn column) { return GetRowCellDisplayText(focused, column); }
        public string GetFocusedRowCellDisplayText(string fieldName) { return GetRowCellDisplayText(focused, fieldName); }

        public object GetListSourceRowCellValue(int listSourceRowIndex, GridColumn column)
        {
            if (column == null || listSourceRowIndex < 0 || listSourceRowIndex >= source.Count) return null;
            if (column.UnboundType == UnboundColumnType.Bound) return DataValues.Get(source[listSourceRowIndex], column.FieldName);
            var key = Tuple.Create(listSourceRowIndex, column);
            unbound.TryGetValue(key, out var stored);
            if (CustomUnboundColumnData == null) return stored;
            var e = new CustomColumnDataEventArgs(column, listSourceRowIndex, source[listSourceRowIndex], stored, true);
            CustomUnboundColumnData(this, e);
            return e.Value;
        }
        public object GetListSourceRowCellValue(int listSourceRowIndex, string fieldName) { return FieldValue(listSourceRowIndex, fieldName); }

        public void SetRowCellValue(int rowHandle, GridColumn column, object value)
        {
            if (column == null || !IsDataRow(rowHandle)) return;
            int index = handles[rowHandle];
            CellValueChanging?.Invoke(this, new CellValueChangedEventArgs(rowHandle, column, value));
            if (column.UnboundType == UnboundColumnType.Bound) DataValues.Set(source[index], column.FieldName, value);
            else
            {
                unbound[Tuple.Create(index, column)] = value;
                CustomUnboundColumnData?.Invoke(this, new CustomColumnDataEventArgs(column, index, source[index], value, false));
            }
            CellValueChanged?.Invoke(this, new CellValueChangedEventArgs(rowHandle, column, value));
            if (GridControl != null) GridControl.RefreshView();
        }
        public void SetRowCellValue(int rowHandle, string fieldName, object value) { SetRowCellValue(rowHandle, Columns.ColumnByFieldName(fieldName), value); }
        public void SetFocusedRowCellValue(GridColumn column, object value) { SetRowCellValue(focused, column, value); }
        public void SetFocusedRowCellValue(string fieldName, object value) { SetRowCellValue(focused, fieldName, value); }
        public void SetFocusedValue(object value) { SetRowCellValue(focused, FocusedColumn, value); }

        /// <summary>Text shown for a value: an image combo box editor's item description, else the column format; then the CustomColumnDisplayText handlers.</summary>
        public string GetColumnDisplayText(object value, GridColumn column, int listSourceRowIndex = -1)
        {
            string text = column == null ? Convert.ToString(value, CultureInfo.CurrentCulture) : column.ColumnEdit is DevExpress.XtraEditors.Repository.RepositoryItemImageComboBox ic ? ic.GetDisplayText(value) : column.FormatValue(value);
            if (CustomColumnDisplayText != null && column != null)
            {
                var e = new CustomColumnDisplayTextEventArgs(column, value, text, listSourceRowIndex, GetRowHandle(listSourceRowIndex));
                CustomColumnDisplayText(this, e);
                text = e.DisplayText;
            }
            return text;
        }

        /// <summary>Raises RowUpdated for the focused row after an edit.</summary>
        public override bool UpdateCurrentRow()
        {
            // This stub only raises RowUpdated and always returns true. DevExpress first posts the
            // editor value and validates the row, and returns false when validation fails.
            if (IsDataRow(focused)) RowUpdated?.Invoke(this, new RowObjectEventArgs(focused, GetRow(focused)));
            return true;
        }
        /// <summary>
        /// Posts nothing and always returns true, unlike DevExpress, which saves the active
        /// editor's value to the cell.
        /// </summary>
        public override bool PostEditor() { return true; }
        /// <summary>
        /// These two methods have empty bodies here, while DevExpress closes or hides the active
        /// in-place editor.
        /// </summary>
        public void CloseEditor() { }
        public void HideEditor() { }
        /// <summary>
        /// Raises ShowingEditor and ShownEditor but opens no editor and leaves ActiveEditor unset.
        /// DevExpress activates an in-place editor for the focused cell.
        /// </summary>
        public void ShowEditor() { if (RaiseShowingEditor()) ShownEditor?.Invoke(this, EventArgs.Empty); }
        internal bool RaiseShowingEditor() { var e = new CancelEventArgs(); ShowingEditor?.Invoke(this, e); return !e.Cancel; }
        internal void RaiseShownEditor() { ShownEditor?.Invoke(this, EventArgs.Empty); }
        internal void RaiseFocusedColumnChanged(GridColumn old) { FocusedColumnChanged?.Invoke(this, new FocusedColumnChangedEventArgs(old, FocusedColumn)); }

        public void DeleteRow(int rowHandle)
        {
            if (!IsDataRow(rowHandle)) return;
            var row = source[handles[rowHandle]];
            var deleting = new RowDeletingEventArgs(rowHandle, row);
            RowDeleting?.Invoke(this, deleting);
            if (deleting.Cancel) return;
            int index = handles[rowHandle], count = source.Count;
            if (row is System.Data.DataRowView rv) rv.Delete();
            else if (!source.IsFixedSize && !source.IsReadOnly) source.Remove(row);
            // the rows after the removed one moved up a place: the focused handle then holds the next row
            if (source.Count < count) handles = handles.Where(i => i != index).Select(i => i > index ? i - 1 : i).ToList();
            RefreshData();
            RowDeleted?.Invoke(this, new RowDeletedEventArgs(rowHandle, row));
        }
        public void DeleteSelectedRows() { foreach (var h in GetSelectedRows().OrderByDescending(x => x)) DeleteRow(h); }
        public void AddNewRow()
        {
            // This stub commits the new row at once and focuses the last handle, which after
            // sorting need not be the new row. DevExpress focuses the added row for editing
            // instead.
            if (source is System.Data.DataView dv) dv.AddNew().EndEdit();
            else if (source is IBindingList bl && bl.AllowNew) bl.AddNew();
            RefreshData();
            FocusedRowHandle = handles.Count - 1;
        }

        public override void PopulateColumns()
        {
            Columns.Clear();
            int i = 0;
            foreach (var name in DataValues.Fields(DataValues.Rows(DataSource ?? GridControl?.DataSource, GridControl?.DataMember), null))
                Columns.Add(new GridColumn { FieldName = name, Name = "col" + name, Visible = true, VisibleIndex = i++ });
        }

        /// <summary>Visible columns by position; grouped columns show in their group rows instead.</summary>
        public GridColumn[] VisibleColumnsInOrder { get { return Columns.Where(c => c.Visible && c.GroupIndex < 0).OrderBy(c => c.VisibleIndex).ToArray(); } }
        public GridColumnReadOnlyCollection VisibleColumns { get { return new GridColumnReadOnlyCollection(VisibleColumnsInOrder); } }
        public void ClearSorting() { foreach (var c in Columns) c.SortOrder = ColumnSortOrder.None; }

        // ---- layout ----
        /// <summary>Writes the columns' layout (visibility, position, width, sorting, grouping) and the filter.</summary>
        public virtual void SaveLayoutToXml(string xmlFile) { using (var s = File.Create(xmlFile)) SaveLayoutToStream(s); }
        public virtual void SaveLayoutToStream(Stream stream) { LayoutXml().Save(stream); }
        /// <summary>
        /// These overloads ignore the options argument, so every setting this stub knows is written
        /// or read. DevExpress uses the options to choose which settings take part.
        /// </summary>
        public virtual void SaveLayoutToStream(Stream stream, DevExpress.Utils.OptionsLayoutBase options) { SaveLayoutToStream(stream); }
        public virtual void SaveLayoutToXml(string xmlFile, DevExpress.Utils.OptionsLayoutBase options) { SaveLayoutToXml(xmlFile); }
        public virtual void RestoreLayoutFromStream(Stream stream, DevExpress.Utils.OptionsLayoutBase options) { RestoreLayoutFromStream(stream); }
        public virtual void RestoreLayoutFromXml(string xmlFile, DevExpress.Utils.OptionsLayoutBase options) { RestoreLayoutFromXml(xmlFile); }

        /// <summary>
        /// Writes a flat Layout element of its own design, with Filter, Version and one Column
        /// element per column. It does not match the layout XML that DevExpress writes.
        /// </summary>
        XDocument LayoutXml()
        {
            return new XDocument(new XElement("Layout", new XAttribute("Filter", filter), new XAttribute("Version", OptionsLayout.LayoutVersion ?? ""),
                Columns.Select(c => new XElement("Column",
                    new XAttribute("Name", c.Name ?? ""), new XAttribute("FieldName", c.FieldName ?? ""),
                    new XAttribute("Visible", c.Visible), new XAttribute("VisibleIndex", c.VisibleIndex),
                    new XAttribute("Width", c.Width), new XAttribute("SortOrder", c.SortOrder),
                    new XAttribute("SortIndex", c.SortIndex), new XAttribute("GroupIndex", c.GroupIndex)))));
        }

        /// <summary>Reads a layout written by SaveLayout...: columns are matched by name, then by field name.</summary>
        public virtual void RestoreLayoutFromXml(string xmlFile) { using (var s = File.OpenRead(xmlFile)) RestoreLayoutFromStream(s); }
        public virtual void RestoreLayoutFromStream(Stream stream)
        {
            var doc = XDocument.Load(stream);
            updating++;
            try
            {
                foreach (var x in doc.Root.Elements("Column"))
                {
                    var c = Columns.FirstOrDefault(k => k.Name == (string)x.Attribute("Name") && !string.IsNullOrEmpty(k.Name))
                            ?? Columns.ColumnByFieldName((string)x.Attribute("FieldName"));
                    if (c == null) continue;
                    c.Visible = (bool)x.Attribute("Visible");
                    c.VisibleIndex = (int)x.Attribute("VisibleIndex");
                    c.Width = (int)x.Attribute("Width");
                    c.SortIndex = (int)x.Attribute("SortIndex");
                    c.SortOrder = (ColumnSortOrder)Enum.Parse(typeof(ColumnSortOrder), (string)x.Attribute("SortOrder"));
                    c.GroupIndex = (int)x.Attribute("GroupIndex");
                }
                filter = (string)doc.Root.Attribute("Filter") ?? "";
                var version = (string)doc.Root.Attribute("Version") ?? "";
                if (version != (OptionsLayout.LayoutVersion ?? "")) LayoutUpgrade?.Invoke(this, new DevExpress.Utils.LayoutUpgradeEventArgs(version));
                criteria = CriteriaOperator.Parse(filter);
            }
            finally { updating--; }
            RefreshData();
            Layout?.Invoke(this, EventArgs.Empty);
        }
        /// <summary>
        /// The registry methods do nothing here, while DevExpress saves and restores the layout
        /// under the given registry path.
        /// </summary>
        public virtual void SaveLayoutToRegistry(string path) { }
        public virtual void RestoreLayoutFromRegistry(string path) { }

        internal bool Editable { get { return OptionsBehavior.Editable && !OptionsBehavior.ReadOnly; } }
        internal bool MultiSelect { get { return OptionsSelection.MultiSelect; } }
        /// <summary>
        /// The export methods pass only the file path on to the grid control and drop the options.
        /// DevExpress applies the given export options.
        /// </summary>
        public void ExportToXls(string filePath, object options = null) { GridControl?.ExportToXls(filePath); }
        public void ExportToXlsx(string filePath, object options = null) { GridControl?.ExportToXlsx(filePath); }
        public void ExportToCsv(string filePath, object options = null) { GridControl?.ExportToCsv(filePath); }
        public void ExportToPdf(string filePath) { GridControl?.ExportToPdf(filePath); }
        internal void ColumnChanged() { if (updating == 0 && GridControl != null) RefreshData(); }
    }
}

using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Linq;
using DevExpress.Data;
using DevExpress.Utils;
using DevExpress.XtraGrid.Columns;
using DevExpress.XtraGrid.Views.Base;
using DevExpress.XtraGrid.Views.Grid.ViewInfo;

namespace DevExpress.XtraGrid.Views.Grid
{
    /// <summary>A table view of the grid's rows: styling events, master-detail relations, group helpers.</summary>
    public class GridView : ColumnView
    {
        public GridView() { }
        public GridView(GridControl ownerGrid) { GridControl = ownerGrid; }

        public GridOptionsView OptionsView { get; } = new GridOptionsView();
        public GridOptionsDetail OptionsDetail { get; } = new GridOptionsDetail();
        public GridViewAppearances Appearance { get; } = new GridViewAppearances();
        public int DetailHeight { get; set; } = 350;
        public int FixedLineWidth { get; set; } = 2;
        public int LevelIndent { get; set; } = -1;
        public int ColumnPanelRowHeight { get; set; } = -1;
        public int FooterPanelHeight { get; set; } = -1;
        public int GroupRowHeight { get; set; } = -1;
        public int PreviewIndent { get; set; } = -1;
        public int RowHeight { get; set; } = -1;
        public int ViewCaptionHeight { get; set; } = -1;
        public int IndicatorWidth { get; set; } = -1;
        public string NewItemRowText { get; set; } = "";
        public string GroupFormat { get; set; } = "";
        public DrawFocusRectStyle FocusRectStyle { get; set; }
        public ScrollVisibility HorzScrollVisibility { get; set; }
        public ScrollVisibility VertScrollVisibility { get; set; }
        public ScrollStyleFlags ScrollStyle { get; set; } = ScrollStyleFlags.Default;
        public GridColumn AutoFillColumn { get; set; }
        /// <summary>
        /// A plain stored value in this stub; in DevExpress, setting TopRowIndex scrolls the view
        /// so that row comes to the top.
        /// </summary>
        public int TopRowIndex { get; set; }
        public Rectangle ViewRect { get { return GridControl == null ? Rectangle.Empty : GridControl.ClientRectangle; } }
        public int GroupCount
        {
            get { return Columns.Count(c => c.GroupIndex >= 0); }
            set { }
        }
        public GridColumnReadOnlyCollection GroupedColumns { get { return new GridColumnReadOnlyCollection(Columns.Where(c => c.GroupIndex >= 0).OrderBy(c => c.GroupIndex).ToList()); } }

        public event EventHandler<RowClickEventArgs> RowClick;
        public event EventHandler<RowStyleEventArgs> RowStyle;
        public event EventHandler<RowCellStyleEventArgs> RowCellStyle;
        public event EventHandler<RowCellCustomDrawEventArgs> CustomDrawCell;
        public event EventHandler<RowCellClickEventArgs> RowCellClick;
        public event EventHandler<PopupMenuShowingEventArgs> PopupMenuShowing;
        public event EventHandler<RowObjectCustomDrawEventArgs> CustomDrawGroupRow;
        public event EventHandler<RowIndicatorCustomDrawEventArgs> CustomDrawRowIndicator;
        public event EventHandler<CustomRowCellEditEventArgs> CustomRowCellEdit;
        public event EventHandler EndGrouping;

        /// <summary>The editor a cell uses: the column's, unless a CustomRowCellEdit handler picks another.</summary>
        public DevExpress.XtraEditors.Repository.RepositoryItem GetRowCellRepositoryItem(int rowHandle, GridColumn column)
        {
            var e = new CustomRowCellEditEventArgs(rowHandle, column, column?.ColumnEdit);
            CustomRowCellEdit?.Invoke(this, e);
            return e.RepositoryItem;
        }
        internal void RaiseEndGrouping() { EndGrouping?.Invoke(this, EventArgs.Empty); }

        internal void RaiseRowClick(RowClickEventArgs e)
        {
            RowClick?.Invoke(this, e);
            if (RowCellClick != null && FocusedColumn != null) RowCellClick(this, new RowCellClickEventArgs(e, e.RowHandle, FocusedColumn, GetRowCellValue(e.RowHandle, FocusedColumn)));
        }
        internal void RaisePopupMenu(Point p)
        {
            var hit = CalcHitInfo(p);
            var e = new PopupMenuShowingEventArgs(hit, p, new DevExpress.XtraGrid.Menu.GridViewMenu(this)) { MenuType = hit.InRow ? GridMenuType.Row : GridMenuType.Column };
            PopupMenuShowing?.Invoke(this, e);
            if (e.Allow && e.Menu != null && e.Menu.Items.Count > 0 && GridControl != null) e.Menu.Show(GridControl, p);
        }

        /// <summary>Colours of a cell: the RowStyle handlers first, then RowCellStyle.</summary>
        internal AppearanceObject CellAppearance(int rowHandle, GridColumn column)
        {
            var a = new AppearanceObject();
            RowStyle?.Invoke(this, new RowStyleEventArgs(rowHandle, a));
            RowCellStyle?.Invoke(this, new RowCellStyleEventArgs(rowHandle, column, GetRowCellValue(rowHandle, column), a));
            return a;
        }

        internal bool RaiseCustomDrawCell(RowCellCustomDrawEventArgs e)
        {
            if (CustomDrawCell == null) return false;
            CustomDrawCell(this, e);
            return e.Handled;
        }

        public GridHitInfo CalcHitInfo(Point pt) { return GridControl == null ? new GridHitInfo { HitPoint = pt } : GridControl.HitTest(this, pt); }
        public GridHitInfo CalcHitInfo(int x, int y) { return CalcHitInfo(new Point(x, y)); }
        /// <summary>
        /// Both overloads do nothing in this stub; in DevExpress they resize the columns to fit
        /// their contents.
        /// </summary>
        public void BestFitColumns() { }
        public void BestFitColumns(bool fast) { }
        /// <summary>
        /// Both overloads do nothing in this stub, and the invalidate flag is ignored; in
        /// DevExpress, MakeRowVisible scrolls the view until the row is shown.
        /// </summary>
        public void MakeRowVisible(int rowHandle) { }
        public void MakeRowVisible(int rowHandle, bool invalidate) { }
        /// <summary>
        /// Any valid handle counts as Visible in this stub. DevExpress answers Visible, Partially
        /// or Hidden from the scroll position and from collapsed groups.
        /// </summary>
        public RowVisibleState IsRowVisible(int rowHandle) { return IsValidRowHandle(rowHandle) ? RowVisibleState.Visible : RowVisibleState.Hidden; }
        public int GetNextVisibleRow(int rowVisibleIndex) { return rowVisibleIndex + 1 < RowCount ? rowVisibleIndex + 1 : GridControl.InvalidRowHandle; }
        public int GetPrevVisibleRow(int rowVisibleIndex) { return rowVisibleIndex > 0 ? rowVisibleIndex - 1 : GridControl.InvalidRowHandle; }

        // groups: a group row holds the rows (or the subgroups) with one value of its grouped column; rows of collapsed groups are not shown
        public void ExpandAllGroups() { foreach (var g in Groups) g.Expanded = true; LayoutChanged(); }
        public void CollapseAllGroups() { foreach (var g in Groups) g.Expanded = false; LayoutChanged(); }
        public void ExpandGroupRow(int rowHandle) { SetRowExpanded(rowHandle, true); }
        public void CollapseGroupRow(int rowHandle) { SetRowExpanded(rowHandle, false); }
        public void SetRowExpanded(int rowHandle, bool expanded) { var g = GroupOf(rowHandle); if (g != null) { g.Expanded = expanded; LayoutChanged(); } }
        public bool GetRowExpanded(int rowHandle) { return GroupOf(rowHandle)?.Expanded ?? false; }
        public int GetChildRowCount(int rowHandle) { return GroupOf(rowHandle)?.Children.Count ?? 0; }
        public int GetChildRowHandle(int rowHandle, int childIndex) { var g = GroupOf(rowHandle); return g != null && childIndex >= 0 && childIndex < g.Children.Count ? g.Children[childIndex] : GridControl.InvalidRowHandle; }
        public int GetParentRowHandle(int rowHandle) { return ParentOf(rowHandle); }
        public object GetGroupRowValue(int rowHandle) { return GroupOf(rowHandle)?.Value; }
        /// <summary>"Caption: value" of a group row, or the value alone when its column shows no caption.</summary>
        public string GetGroupRowDisplayText(int rowHandle)
        {
            var g = GroupOf(rowHandle);
            if (g == null) return "";
            // GroupFormat is not read in this stub. DevExpress builds a group row's text from the
            // view's GroupFormat pattern.
            var text = GetColumnDisplayText(g.Value, g.Column);
            return g.Column.OptionsColumn.ShowCaption && !string.IsNullOrEmpty(g.Column.GetCaption()) ? g.Column.GetCaption() + ": " + text : text;
        }
        public int GetRowLevel(int rowHandle) { return GroupOf(rowHandle)?.Level ?? GroupCount; }

        // master-detail: a row's relations are the level nodes under this view's level (their LevelTemplate is the pattern of
        // the detail), then, unless the grid shows only those, the row's list properties; an expanded master row has a detail
        // clone of the pattern (a column per field when it has none) that shows the relation's rows under it
        readonly Dictionary<int, GridView> details = new Dictionary<int, GridView>();
        internal GridLevelNode Level;
        public int SourceRowHandle { get; private set; } = GridControl.InvalidRowHandle;
        GridLevelNode LevelNode { get { return Level ?? (ParentView == null ? GridControl?.LevelTree : null); } }
        static readonly Dictionary<Type, string[]> listFields = new Dictionary<Type, string[]>();

        List<string> Relations(int rowHandle)
        {
            var names = new List<string>();
            if (!OptionsDetail.EnableMasterViewMode || GridControl == null) return names;
            if (LevelNode != null) names.AddRange(LevelNode.Nodes.Select(n => n.RelationName).Where(n => !string.IsNullOrEmpty(n)));
            var row = GetRow(rowHandle);
            if (row == null || GridControl.ShowOnlyPredefinedDetails) return names;
            string[] fields;
            if (!listFields.TryGetValue(row.GetType(), out fields))
                listFields[row.GetType()] = fields = TypeDescriptor.GetProperties(row).Cast<PropertyDescriptor>()
                    .Where(p => p.PropertyType != typeof(string) && p.PropertyType != typeof(byte[]) && (typeof(IList).IsAssignableFrom(p.PropertyType) || DataController.AllowIEnumerableDetails && typeof(IEnumerable).IsAssignableFrom(p.PropertyType)))
                    .Select(p => p.Name).ToArray();
            names.AddRange(fields.Where(f => !names.Contains(f)));
            return names;
        }
        public int GetRelationCount(int rowHandle) { return Relations(rowHandle).Count; }
        public string GetRelationName(int rowHandle, int relationIndex) { var r = Relations(rowHandle); return relationIndex >= 0 && relationIndex < r.Count ? r[relationIndex] : null; }
        /// <summary>A relation's rows; a list that cannot be read (an entity's lazy list after its context closed) has none.</summary>
        IEnumerable DetailRows(int rowHandle, int relationIndex)
        {
            var name = GetRelationName(rowHandle, relationIndex);
            try { return name == null ? null : DataValues.Get(GetRow(rowHandle), name) as IEnumerable; }
            catch (System.Reflection.TargetInvocationException) { return null; }
        }
        public bool IsMasterRowEmptyEx(int rowHandle, int relationIndex)
        {
            var child = DetailRows(rowHandle, relationIndex);
            return child == null || !child.GetEnumerator().MoveNext();
        }
        public bool IsMasterRowEmpty(int rowHandle) { return Enumerable.Range(0, GetRelationCount(rowHandle)).All(i => IsMasterRowEmptyEx(rowHandle, i)); }
        internal bool CanExpandMasterRow(int rowHandle) { return IsDataRow(rowHandle) && GetRelationCount(rowHandle) > 0 && (OptionsDetail.AllowExpandEmptyDetails || !IsMasterRowEmpty(rowHandle)); }
        public void SetMasterRowExpanded(int rowHandle, bool expand) { SetMasterRowExpanded(rowHandle, expand, 0); }
        public void SetMasterRowExpanded(int rowHandle, bool expand, int relationIndex)
        {
            if (!expand) { CollapseDetail(rowHandle); GridControl?.RefreshView(); return; }
            if (details.ContainsKey(rowHandle) || !CanExpandMasterRow(rowHandle)) return;
            var relation = GetRelationName(rowHandle, relationIndex);
            var node = LevelNode?.Nodes.FirstOrDefault(n => n.RelationName == relation);
            var pattern = node?.LevelTemplate as GridView;
            var detail = pattern == null ? new GridView() : (GridView)Activator.CreateInstance(pattern.GetType());
            if (pattern != null) detail.CopyFrom(pattern);
            detail.Level = node ?? new GridLevelNode { RelationName = relation };
            detail.ParentView = this;
            detail.SourceRowHandle = rowHandle;
            detail.DataSource = DetailRows(rowHandle, relationIndex) ?? new object[0];
            detail.AttachDetail(GridControl);
            if (detail.Columns.Count == 0 && detail.OptionsBehavior.AutoPopulateColumns) detail.PopulateColumns();
            details[rowHandle] = detail;
            GridControl.RaiseViewRegistered(detail);
            detail.RefreshData();
        }
        void CollapseDetail(int rowHandle)
        {
            GridView detail;
            if (!details.TryGetValue(rowHandle, out detail)) return;
            detail.CollapseAllDetails();
            details.Remove(rowHandle);
            GridControl?.RaiseViewRemoved(detail);
        }
        public bool GetMasterRowExpanded(int rowHandle) { return details.ContainsKey(rowHandle); }
        /// <summary>
        /// relationIndex is ignored in this stub, which keeps at most one detail per master row.
        /// DevExpress looks up the detail of the given relation.
        /// </summary>
        public BaseView GetDetailView(int rowHandle, int relationIndex) { GridView detail; return details.TryGetValue(rowHandle, out detail) ? detail : null; }
        public void CollapseAllDetails() { foreach (var h in details.Keys.ToList()) CollapseDetail(h); GridControl?.RefreshView(); }
        public void ExpandAllDetails() { for (int h = 0; h < RowCount; h++) SetMasterRowExpanded(h, true); }

        /// <summary>After the rows are read again, each open detail shows its master row's rows again (or closes with its row).</summary>
        public override void RefreshData()
        {
            base.RefreshData();
            if (Updating) return;
            foreach (var h in details.Keys.ToList())
            {
                var rows = IsDataRow(h) ? DataValues.Get(GetRow(h), details[h].Level.RelationName) as IEnumerable : null;
                if (rows == null) { CollapseDetail(h); continue; }
                details[h].DataSource = rows;
                details[h].RefreshData();
            }
        }

        /// <summary>Loads the row (rows are always loaded here) and hands it to the callback.</summary>
        public void EnsureRowLoaded(int rowHandle, Action<object> rowLoaded) { rowLoaded?.Invoke(GetRow(rowHandle)); }
    }
}

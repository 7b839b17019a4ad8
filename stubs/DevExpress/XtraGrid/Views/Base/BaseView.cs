/*
 * Holds a view's grid link, an optional own data source and the events the grid raises for it.
 * LayoutChanged and Invalidate only hand over to the GridControl, which rebuilds or repaints the
 * one DataGridView it shows for every view. In DevExpress, each view lays out and paints itself.
 */
using System;
using System.ComponentModel;

namespace DevExpress.XtraGrid.Views.Base
{
    /// <summary>A view of a GridControl: rows of the control's data source, addressed by row handle.</summary>
    public abstract class BaseView : Component, ISupportInitialize
    {
        GridControl grid;
        public string Name { get; set; }
        public object Tag { get; set; }
        public string ViewCaption { get; set; }
        public string LevelName { get; set; }
        public bool IsDetailView { get { return ParentView != null; } }
        public BaseView ParentView { get; internal set; }
        object dataSource;
        /// <summary>The grid's data source for its main view; a detail view's own rows.</summary>
        public virtual object DataSource { get { return dataSource ?? (grid != null && grid.MainView == this ? grid.DataSource : null); } set { dataSource = value; } }

        public GridControl GridControl
        {
            get { return grid; }
            set { if (grid == value) return; grid = value; if (value != null) value.AttachView(this); }
        }
        /// <summary>A detail clone belongs to the grid without being one of its pattern views.</summary>
        internal void AttachDetail(GridControl grid) { this.grid = grid; }

        public event EventHandler Click;
        public event EventHandler DoubleClick;
        public event EventHandler DataSourceChanged;
        public event System.Windows.Forms.KeyEventHandler KeyDown;
        public event System.Windows.Forms.KeyPressEventHandler KeyPress;
        public event System.Windows.Forms.KeyEventHandler KeyUp;
        public event System.Windows.Forms.MouseEventHandler MouseDown;
        public event System.Windows.Forms.MouseEventHandler MouseUp;
        public event System.Windows.Forms.MouseEventHandler MouseMove;
        public event EventHandler GotFocus;
        public event EventHandler LostFocus;

        protected internal virtual void RaiseClick(EventArgs e) { Click?.Invoke(this, e); }
        protected internal virtual void RaiseDoubleClick(EventArgs e) { DoubleClick?.Invoke(this, e); }
        protected internal void RaiseDataSourceChanged() { DataSourceChanged?.Invoke(this, EventArgs.Empty); }
        protected internal void RaiseKeyDown(System.Windows.Forms.KeyEventArgs e) { KeyDown?.Invoke(this, e); }
        protected internal void RaiseKeyUp(System.Windows.Forms.KeyEventArgs e) { KeyUp?.Invoke(this, e); }
        protected internal void RaiseKeyPress(System.Windows.Forms.KeyPressEventArgs e) { KeyPress?.Invoke(this, e); }
        protected internal void RaiseMouse(int kind, System.Windows.Forms.MouseEventArgs e)
        {
            (kind == 0 ? MouseDown : kind == 1 ? MouseUp : MouseMove)?.Invoke(this, e);
        }
        protected internal void RaiseFocus(bool got) { (got ? GotFocus : LostFocus)?.Invoke(this, EventArgs.Empty); }

        public abstract int RowCount { get; }
        public virtual int DataRowCount { get { return RowCount; } }
        public abstract object GetRow(int rowHandle);
        public virtual object GetRowCellValue(int rowHandle, DevExpress.XtraGrid.Columns.GridColumn column) { return null; }
        public abstract void RefreshData();

        public virtual void BeginInit() { }
        public virtual void EndInit() { }
        public virtual void BeginUpdate() { }
        public virtual void EndUpdate() { }
        public virtual void BeginDataUpdate() { BeginUpdate(); }
        public virtual void EndDataUpdate() { EndUpdate(); RefreshData(); }
        public void LayoutChanged() { if (grid != null) grid.RefreshView(); }
        public void Invalidate() { if (grid != null) grid.Invalidate(); }
        public virtual void Focus() { if (grid != null) grid.Focus(); }
        public bool IsFocusedView { get { return grid != null && grid.FocusedView == this; } }
        public virtual void PopulateColumns() { }
        public virtual bool PostEditor() { return true; }
        public virtual bool UpdateCurrentRow() { return true; }
    }
}

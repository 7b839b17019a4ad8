using System;
using System.ComponentModel;
using System.Collections;
using System.Collections.Generic;
using DevExpress.XtraGrid.Views.Base;

namespace DevExpress.XtraGrid.Views.Tile
{
    /// <summary>A view that shows each row as a tile built from its template elements.</summary>
    public class TileView : ColumnView
    {
        public TileViewOptionsTiles OptionsTiles { get; } = new TileViewOptionsTiles();
        public TileViewAppearances Appearance { get; } = new TileViewAppearances();
        public List<TileViewItemElement> TileTemplate { get; } = new List<TileViewItemElement>();
        public ArrayList TileColumns { get; } = new ArrayList();
        public ArrayList TileRows { get; } = new ArrayList();
    public ArrayList TileSpans { get; } = new ArrayList();
    public TileViewOptionsDragDrop OptionsDragDrop { get; } = new TileViewOptionsDragDrop();
        public int DetailHeight { get; set; }
        public event EventHandler<TileViewItemClickEventArgs> ItemClick;
        public event EventHandler<TileViewItemClickEventArgs> ItemDoubleClick;
    public event EventHandler<BeforeItemDropEventArgs> BeforeItemDrop;
    public event EventHandler EditFormHidden;
    /// <summary>Moves a tile to another position when no BeforeItemDrop handler takes the drop.</summary>
    public void MoveItem(int rowHandle, int targetIndex)
    {
        var e = new BeforeItemDropEventArgs(rowHandle, rowHandle, targetIndex);
        BeforeItemDrop?.Invoke(this, e);
        if (!e.Handled && SourceRows is IList list && !list.IsFixedSize && !list.IsReadOnly)
        {
            var row = GetRow(rowHandle);
            list.Remove(row);
            list.Insert(Math.Min(targetIndex, list.Count), row);
            RefreshData();
        }
    }
    /// <summary>
    /// This only raises EditFormHidden, while DevExpress also closes the open edit form.
    /// </summary>
    public void CloseEditForm() { EditFormHidden?.Invoke(this, EventArgs.Empty); }
        /// <summary>
        /// ItemClick and ItemDoubleClick fire on every view click and carry the focused row, unlike
        /// DevExpress, which passes the clicked tile.
        /// </summary>
        protected internal override void RaiseClick(EventArgs e)
        {
            base.RaiseClick(e);
            ItemClick?.Invoke(this, new TileViewItemClickEventArgs(FocusedRowHandle));
        }
        protected internal override void RaiseDoubleClick(EventArgs e)
        {
            base.RaiseDoubleClick(e);
            ItemDoubleClick?.Invoke(this, new TileViewItemClickEventArgs(FocusedRowHandle));
        }
    }
}

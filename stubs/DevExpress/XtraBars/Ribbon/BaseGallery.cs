using System;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;

namespace DevExpress.XtraBars.Ribbon
{
    // Groups of gallery items; ItemClick and ItemCheckedChanged report choices.
    public class BaseGallery
    {
        public event GalleryItemClickEventHandler ItemClick;
        public event GalleryItemClickEventHandler ItemCheckedChanged;
        public GalleryItemGroupCollection Groups { get; } = new GalleryItemGroupCollection();
        public GalleryAppearances Appearance { get; } = new GalleryAppearances();
        public int ColumnCount { get; set; }
        public int RowCount { get; set; }
        public Size ImageSize { get; set; }
        public bool AllowFilter { get; set; } = true;
        public DevExpress.XtraBars.Ribbon.Gallery.ShowScrollBar ShowScrollBar { get; set; }
        public bool ShowGroupCaption { get; set; } = true;
        public bool ShowItemText { get; set; }
        public DevExpress.Utils.Drawing.ImageLayoutMode ItemImageLayout { get; set; }
        public DevExpress.Utils.Locations ItemImageLocation { get; set; }
        public DevExpress.Skins.SkinPaddingEdges ItemImagePadding { get; set; }
        public DevExpress.Skins.SkinPaddingEdges ItemTextPadding { get; set; }
        public GalleryItemCheckMode ItemCheckMode { get; set; }
        public List<GalleryItem> GetCheckedItems() { return Groups.SelectMany(g => g.Items).Where(i => i.Checked).ToList(); }
        public List<GalleryItem> GetAllItems() { return Groups.SelectMany(g => g.Items).ToList(); }

        /// Reports a click on an item, checking it when the gallery checks items.
        public void PerformItemClick(GalleryItem item)
        {
            // SingleCheckInGroup and SingleRadioInGroup match neither branch here, so they neither
            // change Checked nor raise ItemCheckedChanged, whereas DevExpress keeps one checked
            // item per group in those modes.
            if (ItemCheckMode == GalleryItemCheckMode.SingleCheck || ItemCheckMode == GalleryItemCheckMode.SingleRadio)
            {
                foreach (var i in GetAllItems()) i.Checked = i == item;
                ItemCheckedChanged?.Invoke(this, new GalleryItemClickEventArgs(this, item));
            }
            else if (ItemCheckMode == GalleryItemCheckMode.Multiple) { item.Checked = !item.Checked; ItemCheckedChanged?.Invoke(this, new GalleryItemClickEventArgs(this, item)); }
            ItemClick?.Invoke(this, new GalleryItemClickEventArgs(this, item));
        }
    }

    public enum GalleryItemCheckMode { None, SingleCheck, SingleRadio, Multiple, SingleCheckInGroup, SingleRadioInGroup }
}

using System;
using System.ComponentModel;

namespace DevExpress.XtraGrid.Views.Layout
{
    /// <summary>How cards are arranged.</summary>
    public enum LayoutViewMode { SingleRecord, Row, Column, MultiRow, MultiColumn, Carousel }
}

using System;
using System.ComponentModel;

namespace DevExpress.XtraGrid.Columns
{
    /// <summary>A column of a tile view.</summary>
    public class TileViewColumn : GridColumn
    {
    }
}

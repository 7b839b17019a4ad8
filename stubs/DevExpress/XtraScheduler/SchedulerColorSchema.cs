using System.Drawing;

namespace DevExpress.XtraScheduler
{
    /// <summary>A resource's colours: the cell colour and a lighter one for its free cells.</summary>
    public class SchedulerColorSchema
    {
        public SchedulerColorSchema(Color cell)
        {
            Cell = cell;
            CellLight = Color.FromArgb((cell.R + 255) / 2, (cell.G + 255) / 2, (cell.B + 255) / 2);
        }
        public Color Cell { get; set; }
        public Color CellLight { get; set; }
    }
}

using System.Collections.ObjectModel;

namespace DevExpress.XtraGrid
{
    /// <summary>Child levels of a grid level.</summary>
    public class GridLevelNodeCollection : Collection<GridLevelNode>
    {
        public void AddRange(GridLevelNode[] nodes) { foreach (var n in nodes) Add(n); }
    }
}

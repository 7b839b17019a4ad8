namespace Garrofen.Data.Models
{
    /// <summary>How long a stay a package is for: a week (7 nights) or a weekend (2 or 3 nights).</summary>
    public enum ArrangementType
    {
        WeekArrangement, WeekendArrangement
    }
}

namespace Garrofen.Data.Models
{
    /// <summary>How a package cost is charged: as a percentage of the rent or as an amount.</summary>
    public enum ArrangementKostenBerekening
    {
        Percentage, Bedrag
    }
}

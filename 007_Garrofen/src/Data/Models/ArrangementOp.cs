namespace Garrofen.Data.Models
{
    /// <summary>What a package's amount applies to: up to a number of persons, fixed arrival and departure dates, the persons per room, or each adult, child or baby.</summary>
    public enum ArrangementOp
    {
        MaximaleBezetting, Datum, PersonenInDeKamer, Volwassene, Kind, Baby
    }
}

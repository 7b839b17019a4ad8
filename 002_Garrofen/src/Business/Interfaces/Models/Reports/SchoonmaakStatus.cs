namespace Garrofen.Business.Interfaces.Models.Reports
{
    public enum SchoonmaakStatus
    {
        /// <summary>
        /// Rood = 1, Groen = 2, Oranje = 3, so numeric order does not follow declaration order.
        /// </summary>
        None,
        /// <summary>
        /// Zeer vieze sluis, moet heel goed worden schoongemaakt.
        /// </summary>
        Rood = 1, 
        /// <summary>
        /// Goed gebruikte sluis, met nodige schoonmaak (met schuurspons)
        /// </summary>
        Oranje = 3, 
        /// <summary>
        /// Schoonmaak met spons
        /// </summary>
        Groen = 2,
        /// <summary>
        /// Other names, as 032's placeholder and cleaning-list helpers give them for the same
        /// header colours 030's AccommodatiePlaceholder reads (IndianRed, SandyBrown,
        /// MediumSeaGreen).
        /// </summary>
        Onderhoud = Rood,
        Vertrek = Oranje,
        Schoon = Groen,
        WasBezet = Rood,
        IsBezet = Oranje,
        BlijftBezet = Groen
    }
}

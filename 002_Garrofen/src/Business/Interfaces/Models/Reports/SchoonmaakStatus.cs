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
        Groen = 2
    }
}

// Stand-in for SnelStartGatewayNET (SnelStart is an outside bookkeeping program): one ledger account of an administration.
namespace SnelStartGatewayNET
{
    public class Grootboek
    {
        public int Nummer { get; set; }
        public string Omschrijving { get; set; }
        /// <summary>The journal group the account belongs to; null for a plain account.</summary>
        [Newtonsoft.Json.JsonConverter(typeof(Newtonsoft.Json.Converters.StringEnumConverter))]
        public enmGWayGrootboekGroep? Groep { get; set; }
    }
}

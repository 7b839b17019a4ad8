// Stand-in for SnelStartGatewayNET (SnelStart is an outside bookkeeping program): one country of an administration.
namespace SnelStartGatewayNET
{
    public class Land
    {
        public int ID { get; set; }
        public string Code { get; set; }
        public string Naam { get; set; }
    }
}

// Stand-in for SnelStartGatewayNET (SnelStart is an outside bookkeeping program): one line of a journal post.
using Newtonsoft.Json;

namespace SnelStartGatewayNET
{
    public class clsGWayJournaalRegel
    {
        public int prpGWayGrootboekNummerSet { get; set; }
        public string prpGWayOmschrijvingSet { get; set; }
        public decimal prpGWayDebetSet { get; set; }
        public decimal prpGWayCreditSet { get; set; }
        public string prpGWayFactuurNummerSet { get; set; }
        public string prpGWayFactuurRelatiecodeSet { get; set; }
        public enmGWayRelatieSoort RelatieSoort { get; set; }
        public enmGWayBtwID prpGWayBtwIDSet { get; set; }
        public enmGWayBtwType prpGWayBtwTypeSet { get; set; }
        public decimal prpGWayBtwPercentageSet { get; set; }

        [JsonIgnore] public int prpGWayGrootboekNummerGet => prpGWayGrootboekNummerSet;
        [JsonIgnore] public string prpGWayOmschrijvingGet => prpGWayOmschrijvingSet;
        [JsonIgnore] public decimal prpGWayDebetGet => prpGWayDebetSet;
        [JsonIgnore] public decimal prpGWayCreditGet => prpGWayCreditSet;
        [JsonIgnore] public string prpGWayFactuurNummerGet => prpGWayFactuurNummerSet;
        [JsonIgnore] public string prpGWayFactuurRelatiecodeGet => prpGWayFactuurRelatiecodeSet;
    }
}

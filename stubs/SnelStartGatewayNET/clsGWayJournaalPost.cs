// Stand-in for SnelStartGatewayNET (SnelStart is an outside bookkeeping program): a journal post as the gateway hands it out.
using System;
using System.Collections.Generic;
using Newtonsoft.Json;

namespace SnelStartGatewayNET
{
    public class clsGWayJournaalPost
    {
        public int prpGWayJournaalPostIDGet { get; set; }
        public int prpGWayDagboekGrootboekNummerGet { get; set; }
        public string prpGWayBoekstukGet { get; set; }
        public DateTime prpGWayDatumSet { get; set; }
        public string prpGWayOmschrijvingSet { get; set; }
        public List<clsGWayJournaalRegel> Regels { get; set; } = new List<clsGWayJournaalRegel>();

        [JsonIgnore] public DateTime prpGWayDatumGet => prpGWayDatumSet;
        [JsonIgnore] public string prpGWayOmschrijvingGet => prpGWayOmschrijvingSet;
        [JsonIgnore] public int prpAantalRegels => Regels.Count;

        /// <summary>Lines are numbered from 1.</summary>
        public clsGWayJournaalRegel mtdGetJournaalRegelOpIndex(int index) => Regels[index - 1];

        public clsGWayJournaalRegel mtdJpRegelAdd()
        {
            var regel = new clsGWayJournaalRegel();
            Regels.Add(regel);
            return regel;
        }

        public void mtdJpRegelRemove(int index) => Regels.RemoveAt(index - 1);
    }
}

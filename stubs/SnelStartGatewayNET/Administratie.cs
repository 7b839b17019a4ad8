// Stand-in for SnelStartGatewayNET (SnelStart is an outside bookkeeping program): the administration file the gateway works on.
using System;
using System.Collections.Generic;
using System.IO;
using Newtonsoft.Json;

namespace SnelStartGatewayNET
{
    /// <summary>
    /// One administration, kept as JSON in {folder}/{name}.json. The folder is the Jet folder of the
    /// login settings, else {root}/{SQL server name} or {root}/online (root: SNELSTART_STANDIN or
    /// LocalApplicationData/SnelStartStandIn). Ledgers and countries are set up in the file; customers
    /// and journal posts are what the gateway is given.
    /// </summary>
    public class Administratie
    {
        public List<Grootboek> Grootboeken { get; set; } = new List<Grootboek>();
        public List<Land> Landen { get; set; } = new List<Land>();
        public List<clsGWKlant> Klanten { get; set; } = new List<clsGWKlant>();
        public List<clsGWayJournaalPost> Posten { get; set; } = new List<clsGWayJournaalPost>();
        public List<int> VerwijderdePosten { get; set; } = new List<int>();
        public int LaatstePostID { get; set; }

        [JsonIgnore] public string Pad { get; private set; }

        /// <summary>The open administration (the gateway has one session, as SnelStart has).</summary>
        internal static Administratie Huidig;
        internal static bool InTransactie;

        internal static Administratie Actief => Huidig ?? throw new InvalidOperationException("Er is geen administratie geopend.");

        public static string Root => Environment.GetEnvironmentVariable("SNELSTART_STANDIN")
            ?? Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), "SnelStartStandIn");

        internal static string PadVan(clsGWayLoginSettings s)
        {
            var map = s.prpGWayDbTypeJetGet ? s.prpGWayDbJetFolderGet
                : Path.Combine(Root, s.OnlineAdministrationIdGet > 0 ? "online" : s.prpGWayDbSqlServerNameGet ?? "");
            return Path.Combine(map ?? "", s.prpGWayDbAdministratieNaamGet + ".json");
        }

        internal static Administratie Laad(string pad)
        {
            var a = JsonConvert.DeserializeObject<Administratie>(File.ReadAllText(pad));
            a.Pad = pad;
            return a;
        }

        /// <summary>Writes the file, except inside a transaction (the commit writes it).</summary>
        internal void Bewaar()
        {
            if (!InTransactie) File.WriteAllText(Pad, JsonConvert.SerializeObject(this, Formatting.Indented));
        }

        internal static T Kopie<T>(T bron) => JsonConvert.DeserializeObject<T>(JsonConvert.SerializeObject(bron));
    }
}

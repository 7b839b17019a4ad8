// Stand-in for SnelStartGatewayNET (SnelStart is an outside bookkeeping program): a customer (debtor) of the open administration.
using System;
using System.Linq;
using Newtonsoft.Json;

namespace SnelStartGatewayNET
{
    public class clsGWKlant
    {
        public int prpRelatieCode { get; set; }
        public string prpNaam { get; set; }
        public decimal prpRekeningnummerBank2 { get; set; }
        public string prpRekeningnummerNaamHouder { get; set; }
        public string prpVestigingAdres { get; set; }
        public string prpVestigingAdresContactpersoon { get; set; }
        public string prpVestigingAdresPostcode { get; set; }
        public string prpVestigingAdresPlaats { get; set; }
        public int prpVestigingAdresLandID { get; set; }
        public string prpBtwNummer { get; set; }
        public string prpEmail { get; set; }
        public string prpFax { get; set; }
        public string prpTelefoon { get; set; }
        public string prpTelefoonMobiel { get; set; }
        public string prpIban { get; set; }
        public string prpBic { get; set; }
        public string prpMemo { get; set; }

        /// <summary>Position of mtdGWayKlantReadNext in the administration's customers.</summary>
        private int _volgende;

        private bool Neem(clsGWKlant bron)
        {
            if (bron == null) return clsGwaySupport.Meld("Relatie niet gevonden.");
            JsonConvert.PopulateObject(JsonConvert.SerializeObject(bron), this);
            return true;
        }

        public bool mtdGWayKlantRead(int relatieCode) =>
            clsGwaySupport.Doe(() => Neem(Administratie.Actief.Klanten.FirstOrDefault(k => k.prpRelatieCode == relatieCode)));

        /// <summary>Reads the customers in stored order; false after the last one.</summary>
        public bool mtdGWayKlantReadNext() =>
            clsGwaySupport.Doe(() => _volgende < Administratie.Actief.Klanten.Count && Neem(Administratie.Actief.Klanten[_volgende++]));

        /// <summary>Stores this customer under its relation code (new or replacing).</summary>
        public bool mtdGWayKlantWrite() => clsGwaySupport.Doe(() =>
        {
            var admin = Administratie.Actief;
            if (prpRelatieCode <= 0) return clsGwaySupport.Meld("Relatiecode ontbreekt.");
            admin.Klanten.RemoveAll(k => k.prpRelatieCode == prpRelatieCode);
            admin.Klanten.Add(Administratie.Kopie(this));
            admin.Bewaar();
            return true;
        });

        /// <summary>The ID of the country with this code or name; 0 when the administration has none.</summary>
        public int mtdGWayLandIDRead(string code, string naam) => clsGwaySupport.Doe(() =>
            Administratie.Actief.Landen.FirstOrDefault(l => (!string.IsNullOrEmpty(code) && string.Equals(l.Code, code, StringComparison.OrdinalIgnoreCase))
                || string.Equals(l.Naam, naam, StringComparison.OrdinalIgnoreCase))?.ID ?? 0);
    }
}

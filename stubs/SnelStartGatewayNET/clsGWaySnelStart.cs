// Stand-in for SnelStartGatewayNET (SnelStart is an outside bookkeeping program): the gateway session on one administration.
using System;
using System.IO;
using System.Linq;
using System.Windows.Forms;

namespace SnelStartGatewayNET
{
    public class clsGWaySnelStart : IDisposable
    {
        private clsGWayJournaalPost _nieuwePost;

        public clsGWayLoginSettings prpGWayLoginSettingsGet { get; private set; }

        /// <summary>
        /// Signs in. Unless told not to ask, the user picks an administration file, and its place
        /// becomes prpGWayLoginSettingsGet (Nothing when cancelled).
        /// </summary>
        public void Login(string gebruiker, string wachtwoord, bool nietKiezen)
        {
            // In this stub the password is not checked and the administration is a JSON file
            // picked in a file dialog, always recorded as a Jet administration in that file's
            // folder, whereas the real gateway works on SnelStart's own administrations.
            if (nietKiezen) return;
            Directory.CreateDirectory(Administratie.Root);
            using (var kies = new OpenFileDialog { Title = "SnelStart administratie kiezen", InitialDirectory = Administratie.Root, Filter = "Administratie (*.json)|*.json" })
            {
                if (kies.ShowDialog() != DialogResult.OK) return;
                prpGWayLoginSettingsGet = new clsGWayLoginSettings
                {
                    prpGWayDbTypeJetSet = true,
                    prpGWayDbJetFolderSet = Path.GetDirectoryName(kies.FileName),
                    prpGWayDbAdministratieNaamSet = Path.GetFileNameWithoutExtension(kies.FileName),
                    prpGWayAdmiUserNameSet = gebruiker,
                };
            }
        }

        public clsGWayLoginSettings GetSettingsForOnlineAdministration(int id) =>
            new clsGWayLoginSettings { OnlineAdministrationIdGet = id, prpGWayDbAdministratieNaamSet = id.ToString() };

        public bool mtdGWayAdmiOpenenViaLoginSettings(int optie, clsGWayLoginSettings settings) => clsGwaySupport.Doe(() =>
        {
            var pad = Administratie.PadVan(settings);
            if (!File.Exists(pad)) return clsGwaySupport.Meld($"Administratie '{settings.prpGWayDbAdministratieNaamGet}' niet gevonden ({pad}).");
            Administratie.Huidig = Administratie.Laad(pad);
            return true;
        });

        public void mtdGWayAdmiSluiten()
        {
            Administratie.Huidig?.Bewaar();
            Administratie.Huidig = null;
        }

        public void Dispose() => _nieuwePost = null;

        private static Grootboek Grootboek(int nummer) => Administratie.Actief.Grootboeken.FirstOrDefault(g => g.Nummer == nummer);

        public bool mtdGWayGrootboekBestaat(int nummer) => clsGwaySupport.Doe(() => Grootboek(nummer) != null);

        public string mtdGWayGrootboekOmschrijving(int nummer) => clsGwaySupport.Doe(() => Grootboek(nummer)?.Omschrijving ?? "");

        public Array mtdGWayGrootboekNummersInGroepGet(enmGWayGrootboekGroep groep) =>
            clsGwaySupport.Doe(() => Administratie.Actief.Grootboeken.Where(g => g.Groep == groep).Select(g => g.Nummer).OrderBy(n => n).ToArray());

        /// <summary>Starts a new post in the journal of the given ledger; the lines follow, mtdGWayJpSluiten stores it.</summary>
        public void mtdGWayJpAanmaken(DateTime datum, int dagboekGrootboek, object boekstuk, string omschrijving) =>
            _nieuwePost = new clsGWayJournaalPost { prpGWayDatumSet = datum, prpGWayDagboekGrootboekNummerGet = dagboekGrootboek, prpGWayBoekstukGet = Convert.ToString(boekstuk), prpGWayOmschrijvingSet = omschrijving };

        /// <summary>The last argument is not used (callers pass 0).</summary>
        public void mtdGWayJpRegelToevoegenV616(int grootboek, string omschrijving, decimal debet, decimal credit, enmGWayRelatieSoort soort, object relatiecode, object factuurNummer, int ongebruikt) =>
            mtdGWayJpRegelToevoegenV1000(grootboek, omschrijving, debet, credit, enmGWayBtwID.Geen, soort, relatiecode, factuurNummer, 0, 0);

        /// <summary>The last two arguments are not used (callers pass 0).</summary>
        public void mtdGWayJpRegelToevoegenV1000(int grootboek, string omschrijving, decimal debet, decimal credit, enmGWayBtwID btw, enmGWayRelatieSoort soort, object relatiecode, object factuurNummer, int ongebruikt1, int ongebruikt2)
        {
            var regel = (_nieuwePost ?? throw new InvalidOperationException("Geen journaalpost aangemaakt.")).mtdJpRegelAdd();
            regel.prpGWayGrootboekNummerSet = grootboek;
            regel.prpGWayOmschrijvingSet = omschrijving;
            regel.prpGWayDebetSet = debet;
            regel.prpGWayCreditSet = credit;
            regel.prpGWayBtwIDSet = btw;
            regel.RelatieSoort = soort;
            regel.prpGWayFactuurRelatiecodeSet = Convert.ToString(relatiecode);
            regel.prpGWayFactuurNummerSet = Convert.ToString(factuurNummer);
        }

        public void mtdGWayJpSluiten() => mtdGWayJpSluitenMetID();

        /// <summary>
        /// Stores the new post and gives its ID. Refused when a line names a ledger the administration
        /// lacks, or when the sales journal already holds a post for the same debtor and invoice number.
        /// </summary>
        public int mtdGWayJpSluitenMetID() => clsGwaySupport.Doe(() =>
        {
            var admin = Administratie.Actief;
            var post = _nieuwePost ?? throw new InvalidOperationException("Geen journaalpost aangemaakt.");
            _nieuwePost = null;
            foreach (var regel in post.Regels.Where(r => Grootboek(r.prpGWayGrootboekNummerSet) == null))
                throw new InvalidOperationException($"Grootboekrekening {regel.prpGWayGrootboekNummerSet} bestaat niet.");
            if (Grootboek(post.prpGWayDagboekGrootboekNummerGet)?.Groep == enmGWayGrootboekGroep.VerkoopFacturen)
                foreach (var regel in post.Regels.Where(r => !string.IsNullOrEmpty(r.prpGWayFactuurNummerSet)))
                    if (admin.Posten.Any(p => p.prpGWayDagboekGrootboekNummerGet == post.prpGWayDagboekGrootboekNummerGet && p.Regels.Any(r => r.prpGWayFactuurNummerSet == regel.prpGWayFactuurNummerSet && r.prpGWayFactuurRelatiecodeSet == regel.prpGWayFactuurRelatiecodeSet)))
                        throw new InvalidOperationException($"Factuur {regel.prpGWayFactuurNummerSet} van relatie {regel.prpGWayFactuurRelatiecodeSet} is reeds ingeboekt.");
            post.prpGWayJournaalPostIDGet = ++admin.LaatstePostID;
            admin.Posten.Add(post);
            admin.Bewaar();
            return post.prpGWayJournaalPostIDGet;
        });

        /// <summary>A copy of the stored post (Nothing when unknown); a deleted post is refused.</summary>
        public clsGWayJournaalPost mtdGWayJournaalPostGet(int id) => clsGwaySupport.Doe(() =>
        {
            if (Administratie.Actief.VerwijderdePosten.Contains(id)) throw new InvalidOperationException($"Deze boeking is verwijderd (journaalpost {id}).");
            return Administratie.Kopie(Administratie.Actief.Posten.FirstOrDefault(p => p.prpGWayJournaalPostIDGet == id));
        });

        public bool mtdGWayJpWijzigen(clsGWayJournaalPost post) => clsGwaySupport.Doe(() =>
        {
            var admin = Administratie.Actief;
            var index = admin.Posten.FindIndex(p => p.prpGWayJournaalPostIDGet == post.prpGWayJournaalPostIDGet);
            if (index < 0) return clsGwaySupport.Meld($"Journaalpost {post.prpGWayJournaalPostIDGet} niet gevonden.");
            admin.Posten[index] = Administratie.Kopie(post);
            admin.Bewaar();
            return true;
        });

        public void mtdGWayJpVerwijderen(int id) => clsGwaySupport.Doe(() =>
        {
            var admin = Administratie.Actief;
            if (admin.Posten.RemoveAll(p => p.prpGWayJournaalPostIDGet == id) > 0) admin.VerwijderdePosten.Add(id);
            admin.Bewaar();
            return id;
        });

        public int[] mtdGWayJpIDsMetFactuurNrGet(enmGWayFactuurSoort soort, object factuurNummer) =>
            PostenMet(r => r.prpGWayFactuurNummerSet == Convert.ToString(factuurNummer));

        public int[] mtdGWayJpIDsMetRelatiecodeFactuurNrGet(enmGWayRelatieSoort soort, object relatiecode, object factuurNummer) =>
            PostenMet(r => r.RelatieSoort == soort && r.prpGWayFactuurRelatiecodeSet == Convert.ToString(relatiecode) && r.prpGWayFactuurNummerSet == Convert.ToString(factuurNummer));

        private static int[] PostenMet(Func<clsGWayJournaalRegel, bool> regel) => clsGwaySupport.Doe(() =>
            Administratie.Actief.Posten.Where(p => p.Regels.Any(regel)).Select(p => p.prpGWayJournaalPostIDGet).ToArray());

        /// <summary>Changes after Begin are written by Commit, or undone by Rollback (the file still holds the state before Begin).</summary>
        public void mtdGWayTransactionBegin()
        {
            if (Administratie.Actief != null) Administratie.InTransactie = true;
        }

        public void mtdGWayTransactionCommit()
        {
            Administratie.InTransactie = false;
            Administratie.Actief.Bewaar();
        }

        public void mtdGWayTransactionRollback()
        {
            Administratie.InTransactie = false;
            Administratie.Huidig = Administratie.Laad(Administratie.Actief.Pad);
        }
    }
}

/*
 * Connects analysis types to report names and builds the grouped list of analyses. GetAnalyses
 * returns a fresh tree of groups, each with its own access-right string and a list of entries, and
 * every entry gets its report name from GetDefinitionByType while the tree is built.
 * GetDefinitionByType is a plain switch from AnalyseType to one of the constants, or to an inline
 * name for two types, and it throws for any type it does not list. Listing a report in a group
 * therefore needs the switch case first; without it, GetAnalyses itself throws.
 */
namespace Garrofen.Business.Interfaces.Models
{
    using System.Collections.Generic;

    public class ReportDefinitions
    {
        /// <summary>
        /// Apart from SchoonmaaklijstHotel, each constant's text is its own name. Being const, the
        /// strings are copied into every assembly that uses them at compile time, so changing one
        /// also means rebuilding those callers.
        /// </summary>
        public const string Adressenlijst = "Adressenlijst";
        public const string AankomstlijstGasten = "AankomstlijstGasten";
        public const string VertreklijstGasten = "VertreklijstGasten";
        public const string Aanwezigheidslijst = "Aanwezigheidslijst";
        public const string ReserveringenAlle = "ReserveringenAlle";
        public const string ReserveringenOpenstaand = "ReserveringenOpenstaand";
        public const string ReserveringenOpenstaandMetAanbetaling = "ReserveringenOpenstaandMetAanbetaling";
        public const string ReserveringenZonderAanbetalingen = "ReserveringenZonderAanbetalingen";
        public const string ReserveringenVervallenAanbetalingen = "ReserveringenVervallenAanbetalingen";
        public const string ReserveringenVervallenRestbetalingen = "ReserveringenVervallenRestbetalingen";
        public const string ReserveringenNietGefactureerd = "ReserveringenNietGefactureerd";
        public const string ReserveringenFacturenAlle = "ReserveringenFacturenAlle";
        public const string ReserveringenFacturenOpenstaand = "ReserveringenFacturenOpenstaand";
        public const string ReserveringenFacturenVervallen = "ReserveringenFacturenVervallen";
        public const string ReserveringenFacturenGefactureerdeKosten = "ReserveringenFacturenGefactureerdeKosten";
        public const string ReserveringenFacturenGefactureerdeKostenPerGroep = "ReserveringenFacturenGefactureerdeKostenPerGroep";
        public const string AccommodatieWissellijst = "AccommodatieWissellijst";
        public const string AccommodatieWissellijstVanTot = "AccommodatieWissellijstVanTot";
        public const string AccommodatieSchoonmaaklijstVertrek = "AccommodatieSchoonmaaklijstVertrek";
        public const string AccommodatieSchoonmaaklijstAankomst = "AccommodatieSchoonmaaklijstAankomst";
        public const string AccommodatieToeristenbelasting = "AccommodatieToeristenbelasting";
        public const string AccommodatieAangifteCBS = "AccommodatieAangifteCBS";
        public const string BezettingsOverzicht = "BezettingsOverzicht";
        public const string AccommodatieBoekingstand = "AccommodatieBoekingstand";
        public const string AccommodatiePickup = "AccommodatiePickup";
        public const string AccommodatieTargets = "AccommodatieTargets";
        public const string AccommodatieOmzetverloop = "AccommodatieOmzetverloop";
        public const string AankomstKostenLijst = "AankomstKostenLijst";
        public const string VertrekKostenLijst = "VertrekKostenLijst";
        public const string EigenarenAdressenlijst = "EigenarenAdressenlijst";
        public const string EigenarenEindafrekeningen = "EigenarenEindafrekeningen";
        public const string EigenarenOmzet = "EigenarenOmzet";
        public const string EigenarenEigengebruik = "EigenarenEigengebruik";
        public const string BetalingenAlle = "BetalingenAlle";
        public const string BetalingenExport = "BetalingenExport";
        public const string TakenLijst = "TakenLijst";
        public const string SchoonmaaklijstHotel = "Schoonmaaklijsthotel";
        public const string ReserveringenFacturenGefactureerdeKostenPerGroup = "ReserveringenFacturenGefactureerdeKostenPerGroup";
        public const string GeboektVanuitKassa = "GeboektVanuitKassa";
        public const string AccommodatieBezettinggraad = "AccommodatieBezettinggraad";
        public const string AccommodatieSchoonmaaklijst = "AccommodatieSchoonmaaklijst";
        public const string OmzetOverzicht = "OmzetOverzicht";
        public const string KostenVoorraad = "KostenVoorraad";
        public const string KostenUitstaand = "KostenUitstaand";
        public const string KostenUitstaandV2 = "KostenUitstaandV2";
        public const string BetalingenPerDag = "BetalingenPerDag";
        public const string Huurstand = "Huurstand";

        /// <summary>
        /// Builds the whole tree anew on each call, so a caller may sort or filter the returned
        /// lists without affecting other callers. It returns eight groups in this order: customers,
        /// reservations, invoices, accommodations, costs, tasks, owners and payments. Entries keep
        /// the order written here.
        /// </summary>
        public static IEnumerable<AnalyseGroup> GetAnalyses()
        {
            // Each Report value is computed here by GetDefinitionByType, so an entry whose type
            // lacks a case makes this whole call throw InvalidOperationException, and no group is
            // returned.
            return new List<AnalyseGroup>
            {
                new AnalyseGroup
                {
                    // Group rights read Rapportage.<area>, and each entry's right extends its
                    // group's with a dot and a display-style name that may contain spaces, such as
                    // Rapportage.Klanten.Aankomstlijst klanten.
                    Type = AnalyseGroupType.Customers,
                    UserRight = "Rapportage.Klanten",
                    Analyses = new List<AnalyseTypeModel>
                    {
                        new AnalyseTypeModel
                        {
                            // An entry's Type and the argument to GetDefinitionByType must name
                            // the same member. Nothing checks this, so a copy-and-paste slip would
                            // pair one type with another report's name.
                            Type = AnalyseType.KlantenAdressenlijst,
                            Report = GetDefinitionByType(AnalyseType.KlantenAdressenlijst),
                            UserRight = "Rapportage.Klanten.Adressenlijst"
                        },
                        new AnalyseTypeModel
                        {
                            Type = AnalyseType.KlantenAankomstlijst,
                            Report = GetDefinitionByType(AnalyseType.KlantenAankomstlijst),
                            UserRight = "Rapportage.Klanten.Aankomstlijst klanten"
                        },
                        new AnalyseTypeModel
                        {
                            Type = AnalyseType.KlantenVertreklijst,
                            Report = GetDefinitionByType(AnalyseType.KlantenVertreklijst),
                            UserRight = "Rapportage.Klanten.Vertreklijst klanten"
                        },
                        new AnalyseTypeModel
                        {
                            Type = AnalyseType.KlantenAanwezigdheidslijst,
                            Report = GetDefinitionByType(AnalyseType.KlantenAanwezigdheidslijst),
                            UserRight = "Rapportage.Klanten.Aanwezigheidslijst"
                        },
                    }
                },
                new AnalyseGroup
                {
                    Type = AnalyseGroupType.Reservations,
                    UserRight = "Rapportage.Reserveringen",
                    Analyses = new List<AnalyseTypeModel>
                    {
                        new AnalyseTypeModel
                        {
                            // Reserveringen (0) maps to the same name as ReserveringenAlle in
                            // GetDefinitionByType, but only ReserveringenAlle is listed in this
                            // group.
                            Type = AnalyseType.ReserveringenAlle,
                            Report = GetDefinitionByType(AnalyseType.ReserveringenAlle),
                            UserRight = "Rapportage.Reserveringen.Alle reserveringen"
                        },
                        new AnalyseTypeModel
                        {
                            Type = AnalyseType.ReserveringenOpenstaand,
                            Report = GetDefinitionByType(AnalyseType.ReserveringenOpenstaand),
                            UserRight = "Rapportage.Reserveringen.Openstaand"
                        },
                        new AnalyseTypeModel
                        {
                            Type = AnalyseType.ReserveringenOpenstaandMetAanbetaling,
                            Report = GetDefinitionByType(AnalyseType.ReserveringenOpenstaandMetAanbetaling),
                            UserRight = "Rapportage.Reserveringen.Openstaand met aanbetaling"
                        },
                        new AnalyseTypeModel
                        {
                            Type = AnalyseType.ReserveringenZonderAanbetalingen,
                            Report = GetDefinitionByType(AnalyseType.ReserveringenZonderAanbetalingen),
                            UserRight = "Rapportage.Reserveringen.Openstaand zonder aanbetaling"
                        },
                        new AnalyseTypeModel
                        {
                            Type = AnalyseType.ReserveringenVervallenAanbetalingen,
                            Report = GetDefinitionByType(AnalyseType.ReserveringenVervallenAanbetalingen),
                            UserRight = "Rapportage.Reserveringen.Vervallen aanbetalingen"
                        },
                        new AnalyseTypeModel
                        {
                            Type = AnalyseType.ReserveringenVervallenRestbetalingen,
                            Report = GetDefinitionByType(AnalyseType.ReserveringenVervallenRestbetalingen),
                            UserRight = "Rapportage.Reserveringen.Vervallen restbetalingen"
                        },
                        new AnalyseTypeModel
                        {
                            Type = AnalyseType.ReserveringenNietGefactureerd,
                            Report = GetDefinitionByType(AnalyseType.ReserveringenNietGefactureerd),
                            UserRight = "Rapportage.Reserveringen.Niet gefactureerd"
                        },
                    }
                },
                new AnalyseGroup
                {
                    Type = AnalyseGroupType.Invoices,
                    UserRight = "Rapportage.Facturen",
                    Analyses = new List<AnalyseTypeModel>
                    {
                        new AnalyseTypeModel
                        {
                            // The last three entries all carry the right string
                            // Rapportage.Facturen.Gefactureerde kosten, although they resolve to
                            // three different report names.
                            Type = AnalyseType.ReserveringenFacturenAlle,
                            Report = GetDefinitionByType(AnalyseType.ReserveringenFacturenAlle),
                            UserRight = "Rapportage.Facturen.Alle facturen"
                        },
                        new AnalyseTypeModel
                        {
                            Type = AnalyseType.ReserveringenFacturenOpenstaand,
                            Report = GetDefinitionByType(AnalyseType.ReserveringenFacturenOpenstaand),
                            UserRight = "Rapportage.Facturen.Openstaand"
                        },
                        new AnalyseTypeModel
                        {
                            Type = AnalyseType.ReserveringenFacturenVervallen,
                            Report = GetDefinitionByType(AnalyseType.ReserveringenFacturenVervallen),
                            UserRight = "Rapportage.Facturen.Vervallen"
                        },
                        new AnalyseTypeModel
                        {
                            Type = AnalyseType.ReserveringenFacturenGefactureerdeKosten,
                            Report = GetDefinitionByType(AnalyseType.ReserveringenFacturenGefactureerdeKosten),
                            UserRight = "Rapportage.Facturen.Gefactureerde kosten"
                        },
                        new AnalyseTypeModel
                        {
                            Type = AnalyseType.ReserveringenFacturenGefactureerdeKostenPerGroup,
                            Report = GetDefinitionByType(AnalyseType.ReserveringenFacturenGefactureerdeKostenPerGroup),
                            UserRight = "Rapportage.Facturen.Gefactureerde kosten"
                        },
                        new AnalyseTypeModel
                        {
                            Type = AnalyseType.GeboektVanuitKassa,
                            Report = GetDefinitionByType(AnalyseType.GeboektVanuitKassa),
                            UserRight = "Rapportage.Facturen.Gefactureerde kosten"
                        }
                    }
                },
                new AnalyseGroup
                {
                    Type = AnalyseGroupType.Accommodations,
                    UserRight = "Rapportage.Accommodaties",
                    Analyses = new List<AnalyseTypeModel>
                    {
                        new AnalyseTypeModel
                        {
                            // The largest group, with eighteen entries. Several entries reuse an
                            // earlier right string: WissellijstVanTot with Wissellijst,
                            // ToeristenbelastingV2 with Toeristenbelasting, OmzetverloopExtra with
                            // Omzetverloop, and Huurstand with Omzetoverzicht. The V2 tax type and
                            // OmzetverloopExtra resolve to names written inline in the switch.
                            Type = AnalyseType.AccommodatieWissellijst,
                            Report = GetDefinitionByType(AnalyseType.AccommodatieWissellijst),
                            UserRight = "Rapportage.Accommodaties.Wissellijst"
                        },
                        new AnalyseTypeModel
                        {
                            Type = AnalyseType.AccommodatieWissellijstVanTot,
                            Report = GetDefinitionByType(AnalyseType.AccommodatieWissellijstVanTot),
                            UserRight = "Rapportage.Accommodaties.Wissellijst"
                        },
                        new AnalyseTypeModel
                        {
                            Type = AnalyseType.AccommodatieSchoonmaaklijstVertrek,
                            Report = GetDefinitionByType(AnalyseType.AccommodatieSchoonmaaklijstVertrek),
                            UserRight = "Rapportage.Accommodaties.Schoonmaaklijst op vertrekdatum"
                        },
                        new AnalyseTypeModel
                        {
                            Type = AnalyseType.AccommodatieSchoonmaaklijstAankomst,
                            Report = GetDefinitionByType(AnalyseType.AccommodatieSchoonmaaklijstAankomst),
                            UserRight = "Rapportage.Accommodaties.Schoonmaaklijst op aankomstdatum"
                        },
                        new AnalyseTypeModel
                        {
                            Type = AnalyseType.AccommodatieSchoonmaaklijst,
                            Report = GetDefinitionByType(AnalyseType.AccommodatieSchoonmaaklijst),
                            UserRight = "Rapportage.Accommodaties.Schoonmaaklijst accommodaties"
                        },
                        new AnalyseTypeModel
                        {
                            Type = AnalyseType.AccommodatieBezettinggraad,
                            Report = GetDefinitionByType(AnalyseType.AccommodatieBezettinggraad),
                            UserRight = "Rapportage.Accommodaties.Bezettingsgraad"
                        },
                        new AnalyseTypeModel
                        {
                            Type = AnalyseType.AccommodatieToeristenbelasting,
                            Report = GetDefinitionByType(AnalyseType.AccommodatieToeristenbelasting),
                            UserRight = "Rapportage.Accommodaties.Aangifte toeristenbelasting"
                        },
                        new AnalyseTypeModel
                        {
                            Type = AnalyseType.AccommodatieToeristenbelastingV2,
                            Report = GetDefinitionByType(AnalyseType.AccommodatieToeristenbelastingV2),
                            UserRight = "Rapportage.Accommodaties.Aangifte toeristenbelasting"
                        },
                        new AnalyseTypeModel
                        {
                            Type = AnalyseType.SchoonmaaklijstHotel,
                            Report = GetDefinitionByType(AnalyseType.SchoonmaaklijstHotel),
                            UserRight = "Rapportage.Accommodaties.Schoonmaaklijst hotel"
                        },
                        new AnalyseTypeModel
                        {
                            Type = AnalyseType.AccommodatieAangifteCBS,
                            Report = GetDefinitionByType(AnalyseType.AccommodatieAangifteCBS),
                            UserRight = "Rapportage.Accommodaties.Aangifte CBS"
                        },
                        new AnalyseTypeModel
                        {
                            Type = AnalyseType.BezettingsOverzicht,
                            Report = GetDefinitionByType(AnalyseType.BezettingsOverzicht),
                            UserRight = "Rapportage.Accommodaties.Bezettingsoverzicht"
                        },
                        new AnalyseTypeModel
                        {
                            Type = AnalyseType.Boekingstand,
                            Report = GetDefinitionByType(AnalyseType.Boekingstand),
                            UserRight = "Rapportage.Accommodaties.Boekingstand"
                        },
                        new AnalyseTypeModel
                        {
                            Type = AnalyseType.Pickup,
                            Report = GetDefinitionByType(AnalyseType.Pickup),
                            UserRight = "Rapportage.Accommodaties.Pickup"
                        },
                        new AnalyseTypeModel
                        {
                            Type = AnalyseType.TargetsPerType,
                            Report = GetDefinitionByType(AnalyseType.TargetsPerType),
                            UserRight = "Rapportage.Accommodaties.Targets per type"
                        },
                        new AnalyseTypeModel
                        {
                            Type = AnalyseType.Omzetverloop,
                            Report = GetDefinitionByType(AnalyseType.Omzetverloop),
                            UserRight = "Rapportage.Accommodaties.Omzetverloop"
                        },
                        new AnalyseTypeModel
                        {
                            Type = AnalyseType.OmzetverloopExtra,
                            Report = GetDefinitionByType(AnalyseType.OmzetverloopExtra),
                            UserRight = "Rapportage.Accommodaties.Omzetverloop"
                        },
                        new AnalyseTypeModel
                        {
                            Type = AnalyseType.OmzetOverzicht,
                            Report = GetDefinitionByType(AnalyseType.OmzetOverzicht),
                            UserRight = "Rapportage.Accommodaties.Omzetoverzicht"
                        },
                        new AnalyseTypeModel
                        {
                            Type = AnalyseType.Huurstand,
                            Report = GetDefinitionByType(AnalyseType.Huurstand),
                            UserRight = "Rapportage.Accommodaties.Omzetoverzicht"
                        }
                    }
                },
                new AnalyseGroup
                {
                    Type = AnalyseGroupType.Costs,
                    UserRight = "Rapportage.Kosten",
                    Analyses =new List<AnalyseTypeModel>
                    {
                        new AnalyseTypeModel
                        {
                            // Every entry in this group, like those under tasks and payments, sets
                            // UserRight to null, so only the group string Rapportage.Kosten is
                            // present. The other five groups give each entry its own string.
                            Type = AnalyseType.AankomstKostenLijst,
                            Report = GetDefinitionByType(AnalyseType.AankomstKostenLijst),
                            UserRight = null
                        },
                        new AnalyseTypeModel
                        {
                            Type = AnalyseType.VertrekKostenLijst,
                            Report = GetDefinitionByType(AnalyseType.VertrekKostenLijst),
                            UserRight = null
                        },
                        new AnalyseTypeModel
                        {
                            Type = AnalyseType.KostenVoorraad,
                            Report = GetDefinitionByType(AnalyseType.KostenVoorraad),
                            UserRight = null
                        },
                        new AnalyseTypeModel
                        {
                            Type = AnalyseType.KostenUitstaand,
                            Report = GetDefinitionByType(AnalyseType.KostenUitstaand),
                            UserRight = null
                        },
                        new AnalyseTypeModel
                        {
                            Type = AnalyseType.KostenUitstaandV2,
                            Report = GetDefinitionByType(AnalyseType.KostenUitstaandV2),
                            UserRight = null
                        },
                    }
                },
                new AnalyseGroup
                {
                    Type = AnalyseGroupType.Tasks,
                    UserRight = "Rapportage.Taken",
                    Analyses =new List<AnalyseTypeModel>
                    {
                        new AnalyseTypeModel
                        {
                            // Uses Takenlijst (37), whose report name is TakenLijst. Taak_Lijst
                            // (58) has no case in GetDefinitionByType, so listing it here would
                            // make GetAnalyses throw.
                            Type = AnalyseType.Takenlijst,
                            Report = GetDefinitionByType(AnalyseType.Takenlijst),
                            UserRight = null
                        }
                    }
                },
                new AnalyseGroup
                {
                    Type = AnalyseGroupType.Owners,
                    UserRight = "Rapportage.Eigenaren",
                    Analyses =new List<AnalyseTypeModel>
                    {
                        new AnalyseTypeModel
                        {
                            // Owner entries map onto the Eigenaren constants of the same names.
                            // EigenarenAdressenlijst is a separate report from the customer
                            // Adressenlijst.
                            Type = AnalyseType.EigenarenAdressenlijst,
                            Report = GetDefinitionByType(AnalyseType.EigenarenAdressenlijst),
                            UserRight = "Rapportage.Eigenaren.Adressenlijst"
                        },
                        new AnalyseTypeModel
                        {
                            Type = AnalyseType.EigenarenEindafrekeningen,
                            Report = GetDefinitionByType(AnalyseType.EigenarenEindafrekeningen),
                            UserRight = "Rapportage.Eigenaren.Eindafrekeningen"
                        },
                        new AnalyseTypeModel
                        {
                            Type = AnalyseType.EigenarenOmzet,
                            Report = GetDefinitionByType(AnalyseType.EigenarenOmzet),
                            UserRight = "Rapportage.Eigenaren.Omzet eigenaren"
                        },
                        new AnalyseTypeModel
                        {
                            Type = AnalyseType.EigenarenEigengebruik,
                            Report = GetDefinitionByType(AnalyseType.EigenarenEigengebruik),
                            UserRight = "Rapportage.Eigenaren.Eigenaren eigen gebruik"
                        }
                    }
                },
                new AnalyseGroup()
                {
                    Type = AnalyseGroupType.Payments,
                    UserRight = "Rapportage.Betalingen",
                    Analyses = new List<AnalyseTypeModel>
                    {
                        new AnalyseTypeModel
                        {
                            // BetalingenPerDag sits between BetalingenAlle and BetalingenExport
                            // although its number, 45, is higher than theirs (26 and 36). The list
                            // order, not the enum value, sets the order in the group.
                            Type = AnalyseType.BetalingenAlle,
                            Report = GetDefinitionByType(AnalyseType.BetalingenAlle),
                            UserRight = null
                        },
                        new AnalyseTypeModel
                        {
                            Type = AnalyseType.BetalingenPerDag,
                            Report = GetDefinitionByType(AnalyseType.BetalingenPerDag),
                            UserRight = null
                        },
                        new AnalyseTypeModel
                        {
                            Type = AnalyseType.BetalingenExport,
                            Report = GetDefinitionByType(AnalyseType.BetalingenExport),
                            UserRight = null
                        }
                    }
                }
            };
        }

        /// <summary>
        /// Returns the report name for one AnalyseType. The mapping has no fallback, so Kosten,
        /// DagRapportage, Accommodaties, ZoekReserveringGrid, KostenDagrapportage and every member
        /// from Overboekingslijst (54) to Taak_Lijst (58) throw.
        /// </summary>
        public static string GetDefinitionByType(AnalyseType type)
        {
            // Case order does not matter: each value matches at most one case and every case
            // returns at once, so only unmatched values reach the throw after the switch.
            switch (type)
            {
                // KlantenAdressenlijst (2) returns plain Adressenlijst, without the Klanten
                // prefix.
                case AnalyseType.KlantenAdressenlijst:
                    return Adressenlijst;
                // The Klanten prefix becomes a Gasten suffix here: KlantenAankomstlijst (3) gives
                // AankomstlijstGasten, and KlantenVertreklijst (4) gives VertreklijstGasten.
                case AnalyseType.KlantenAankomstlijst:
                    return AankomstlijstGasten;
                case AnalyseType.KlantenVertreklijst:
                    return VertreklijstGasten;
                // KlantenAanwezigdheidslijst (5) returns Aanwezigheidslijst, which is spelled
                // without the d that appears in the member name.
                case AnalyseType.KlantenAanwezigdheidslijst:
                    return Aanwezigheidslijst;
                // Each reservation and invoice case from here to
                // ReserveringenFacturenGefactureerdeKosten returns the constant of the same name
                // as its member.
                case AnalyseType.ReserveringenAlle:
                    return ReserveringenAlle;
                case AnalyseType.ReserveringenOpenstaand:
                    return ReserveringenOpenstaand;
                case AnalyseType.ReserveringenOpenstaandMetAanbetaling:
                    return ReserveringenOpenstaandMetAanbetaling;
                case AnalyseType.ReserveringenZonderAanbetalingen:
                    return ReserveringenZonderAanbetalingen;
                case AnalyseType.ReserveringenVervallenAanbetalingen:
                    return ReserveringenVervallenAanbetalingen;
                // VervallenRestbetalingen (32) sits between members 10 and 11, both here and in
                // GetAnalyses, so it is grouped by meaning rather than by number.
                case AnalyseType.ReserveringenVervallenRestbetalingen:
                    return ReserveringenVervallenRestbetalingen;
                case AnalyseType.ReserveringenNietGefactureerd:
                    return ReserveringenNietGefactureerd;
                case AnalyseType.ReserveringenFacturenAlle:
                    return ReserveringenFacturenAlle;
                case AnalyseType.ReserveringenFacturenOpenstaand:
                    return ReserveringenFacturenOpenstaand;
                case AnalyseType.ReserveringenFacturenVervallen:
                    return ReserveringenFacturenVervallen;
                // GefactureerdeKosten (15) and its PerGroup variant (43) return different names,
                // even though GetAnalyses gives both the same right string.
                case AnalyseType.ReserveringenFacturenGefactureerdeKosten:
                    return ReserveringenFacturenGefactureerdeKosten;
                // The Accommodatie cases from here to BezettingsOverzicht each return the constant
                // of the same name.
                case AnalyseType.AccommodatieWissellijst:
                    return AccommodatieWissellijst;
                case AnalyseType.AccommodatieWissellijstVanTot:
                    return AccommodatieWissellijstVanTot;
                case AnalyseType.AccommodatieSchoonmaaklijstVertrek:
                    return AccommodatieSchoonmaaklijstVertrek;
                case AnalyseType.AccommodatieSchoonmaaklijstAankomst:
                    return AccommodatieSchoonmaaklijstAankomst;
                case AnalyseType.AccommodatieToeristenbelasting:
                    return AccommodatieToeristenbelasting;
                case AnalyseType.AccommodatieAangifteCBS:
                    return AccommodatieAangifteCBS;
                case AnalyseType.BezettingsOverzicht:
                    return BezettingsOverzicht;
                // Four planning members have no Accommodatie prefix in the enum but gain it in the
                // name: Boekingstand gives AccommodatieBoekingstand, Pickup (39) gives
                // AccommodatiePickup, TargetsPerType (40) gives AccommodatieTargets, and
                // Omzetverloop (41) gives AccommodatieOmzetverloop.
                case AnalyseType.Boekingstand:
                    return AccommodatieBoekingstand;
                case AnalyseType.Pickup:
                    return AccommodatiePickup;
                case AnalyseType.TargetsPerType:
                    return AccommodatieTargets;
                case AnalyseType.Omzetverloop:
                    return AccommodatieOmzetverloop;
                case AnalyseType.AankomstKostenLijst:
                    return AankomstKostenLijst;
                case AnalyseType.VertrekKostenLijst:
                    return VertrekKostenLijst;
                case AnalyseType.EigenarenEindafrekeningen:
                    return EigenarenEindafrekeningen;
                case AnalyseType.EigenarenOmzet:
                    return EigenarenOmzet;
                case AnalyseType.EigenarenEigengebruik:
                    return EigenarenEigengebruik;
                case AnalyseType.BetalingenAlle:
                    return BetalingenAlle;
                case AnalyseType.BetalingenExport:
                    return BetalingenExport;
                // Returns TakenLijst with a capital L, so a case-sensitive comparison must use the
                // constant and not the enum name.
                case AnalyseType.Takenlijst:
                    return TakenLijst;
                case AnalyseType.EigenarenAdressenlijst:
                    return EigenarenAdressenlijst;
                // The text returned is Schoonmaaklijsthotel, with a lowercase h, so a
                // case-sensitive comparison against "SchoonmaaklijstHotel" does not match.
                case AnalyseType.SchoonmaaklijstHotel:
                    return SchoonmaaklijstHotel;
                // Returns the PerGroup constant, whose spelling matches the enum member.
                case AnalyseType.ReserveringenFacturenGefactureerdeKostenPerGroup:
                    return ReserveringenFacturenGefactureerdeKostenPerGroup;
                // GeboektVanuitKassa (44) is listed under invoices in GetAnalyses, not under
                // payments or costs.
                case AnalyseType.GeboektVanuitKassa:
                    return GeboektVanuitKassa;
                case AnalyseType.AccommodatieBezettinggraad:
                    return AccommodatieBezettinggraad;
                case AnalyseType.AccommodatieSchoonmaaklijst:
                    return AccommodatieSchoonmaaklijst;
                // OmzetOverzicht (48) is a different report from Omzetverloop (41), which maps to
                // AccommodatieOmzetverloop.
                case AnalyseType.OmzetOverzicht:
                    return OmzetOverzicht;
                // The stock and outstanding cost members (46, 47) map to constants of the same
                // names.
                case AnalyseType.KostenVoorraad:
                    return KostenVoorraad;
                case AnalyseType.KostenUitstaand:
                    return KostenUitstaand;
                case AnalyseType.BetalingenPerDag:
                    return BetalingenPerDag;
                // Reserveringen (0), the enum's default, shares ReserveringenAlle's name, so an
                // unassigned AnalyseType still resolves to ReserveringenAlle instead of throwing.
                case AnalyseType.Reserveringen:
                    return ReserveringenAlle;
                // Unlike the V2 tax type, KostenUitstaandV2 (50) has its own constant, so the two
                // outstanding-cost versions have distinct names.
                case AnalyseType.KostenUitstaandV2:
                    return KostenUitstaandV2;
                // No constant holds this name; the text is written inline, so a search of the
                // constants will not find it. It also ends in uitgebreid, not V2.
                case AnalyseType.AccommodatieToeristenbelastingV2:
                    return "AccommodatieToeristenbelastinguitgebreid";
                // Also written inline: OmzetverloopExtra returns Extra_kosten_verloop, which
                // shares no wording with AccommodatieOmzetverloop even though the two entries
                // share a right string.
                case AnalyseType.OmzetverloopExtra:
                    return "Extra_kosten_verloop";
                // Huurstand (53) is the highest-numbered member with a case. In GetAnalyses it
                // carries the Omzetoverzicht right string.
                case AnalyseType.Huurstand:
                    return Huurstand;
            }

            // Reached only for members without a case or for numbers outside the enum. The message
            // uses the enum's ToString, so DagRapportage gives "Invalid AnalyseType:
            // DagRapportage" and a value cast from 99 gives "Invalid AnalyseType: 99".
            throw new System.InvalidOperationException("Invalid AnalyseType: " + type);
        }
    }
}

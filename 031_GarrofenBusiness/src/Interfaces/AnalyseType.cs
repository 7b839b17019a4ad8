/*
 * Numbers every report or analysis the business layer knows. ReportDefinitions.GetDefinitionByType
 * turns a member into a report name, and GetAnalyses places many of the members into groups. Names
 * and numbers follow no single pattern: V2 and Extra members sit near the end, and near-duplicates
 * such as Takenlijst (37) and Taak_Lijst (58) are separate members.
 */
namespace Garrofen.Business.Interfaces
{
    /// <summary>
    /// Values are explicit and may be persisted or sent elsewhere, so existing numbers must never
    /// be reused or changed. New members get the next free number, currently 59.
    /// </summary>
    public enum AnalyseType
    {
        /// <summary>
        /// Zero, so any AnalyseType left unassigned holds this member.
        /// </summary>
        Reserveringen = 0,
        /// <summary>
        /// Kosten has no case in ReportDefinitions.GetDefinitionByType, so asking that method for
        /// its report name throws InvalidOperationException.
        /// </summary>
        Kosten = 1,
        KlantenAdressenlijst = 2,
        KlantenAankomstlijst = 3,
        KlantenVertreklijst = 4,
        KlantenAanwezigdheidslijst = 5,
        ReserveringenAlle = 6,
        ReserveringenOpenstaand = 7,
        ReserveringenOpenstaandMetAanbetaling = 8,
        ReserveringenZonderAanbetalingen = 9,
        ReserveringenVervallenAanbetalingen = 10,
        ReserveringenNietGefactureerd = 11,
        ReserveringenFacturenAlle = 12,
        ReserveringenFacturenOpenstaand = 13,
        ReserveringenFacturenVervallen = 14,
        ReserveringenFacturenGefactureerdeKosten = 15,
        AccommodatieWissellijst = 16,
        AccommodatieSchoonmaaklijstVertrek = 17,
        AccommodatieSchoonmaaklijstAankomst = 18,
        AccommodatieBezettinggraad = 19,
        AccommodatieToeristenbelasting = 20,
        AccommodatieAangifteCBS = 21,
        EigenarenAdressenlijst = 22,
        EigenarenEindafrekeningen = 23,
        EigenarenOmzet = 24,
        EigenarenEigengebruik = 25,
        BetalingenAlle = 26,
        DagRapportage = 27,
        BezettingsOverzicht = 28,
        Accommodaties = 29,
        AankomstKostenLijst = 30,
        VertrekKostenLijst = 31,
        ReserveringenVervallenRestbetalingen = 32,
        AccommodatieWissellijstVanTot = 33,
        ZoekReserveringGrid = 34,
        AccommodatieSchoonmaaklijst = 35,
        BetalingenExport = 36,
        Takenlijst = 37,
        Boekingstand = 38,
        Pickup = 39,
        TargetsPerType = 40,
        Omzetverloop = 41,
        SchoonmaaklijstHotel = 42,
        ReserveringenFacturenGefactureerdeKostenPerGroup = 43,
        GeboektVanuitKassa = 44,
        BetalingenPerDag = 45,
        KostenVoorraad = 46,
        KostenUitstaand = 47,
        OmzetOverzicht = 48,
        KostenDagrapportage = 49,
        KostenUitstaandV2 = 50,
        AccommodatieToeristenbelastingV2 = 51,
        OmzetverloopExtra = 52,
        Huurstand = 53,
        Overboekingslijst = 54,
        Verzonden_Bevestigingen = 55,
        Bookingcom_Status = 56,
        Bookingdotcom_Facturen = 57,
        /// <summary>
        /// Separate from Takenlijst (37); only Takenlijst has a report name and a place in
        /// GetAnalyses.
        /// </summary>
        Taak_Lijst = 58,
    }
}

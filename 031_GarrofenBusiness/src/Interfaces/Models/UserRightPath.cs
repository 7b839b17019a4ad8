/*
 * Holds right paths as string constants. Each path is a dot-separated chain that begins with its
 * parent's full path, as in Rapportage, Rapportage.Klanten and Rapportage.Klanten.Adressenlijst.
 * Segments may contain spaces, and a path matches only if its text is exactly the same, so the
 * value counts, not the constant name. Because these are const, the values are compiled into every
 * assembly that uses them, and a changed value reaches callers only after they are rebuilt.
 */
namespace Garrofen.Business.Interfaces.Models
{
    public class UserRightPath
    {
        /// <summary>
        /// Parent of every Planbord.Reserveringen path below. The children repeat this prefix as
        /// literal text rather than referencing this constant, so renaming it means editing each
        /// child.
        /// </summary>
        public const string Reserveringen="Planbord.Reserveringen";
        public const string ReserveringWijzigen="Planbord.Reserveringen.Wijzigen";
        public const string ReserveringVerwijderen="Planbord.Reserveringen.Verwijderen";
        /// <summary>
        /// The constant names speak of sending, while the last path segment names the document
        /// kind. OptieVersturen ends in Reservering, and the three below end in Bevestiging,
        /// Factuur and Annulering.
        /// </summary>
        public const string OptieVersturen="Planbord.Reserveringen.Reservering";
        public const string BevestigingVersturen="Planbord.Reserveringen.Bevestiging";
        public const string FactuurVersturen="Planbord.Reserveringen.Factuur";
        public const string AnnuleringVersturen="Planbord.Reserveringen.Annulering";
        /// <summary>
        /// The final segment contains spaces, so the path only matches with them included.
        /// </summary>
        public const string ReserveringInVerledenMuteren ="Planbord.Reserveringen.In verleden muteren";
        /// <summary>
        /// Betalingen is itself a parent: the two payment paths below add one more segment to this
        /// value.
        /// </summary>
        public const string ReserveringBetalingen = "Planbord.Reserveringen.Betalingen";
        public const string ReserveringBetalingenWijzigen="Planbord.Reserveringen.Betalingen.Wijzigen";
        public const string ReserveringBetalingenVerwijderen="Planbord.Reserveringen.Betalingen.Verwijderen";
        /// <summary>
        /// Sits under the Stamgegevens root, outside both the Planbord and the Rapportage trees.
        /// </summary>
        public const string AccommodatiesBlokkeren = "Stamgegevens.Accommodaties.Blokkeren";

        
        #region Rapportage
        /// <summary>
        /// Root of the report tree. Each grouping below adds one segment to it and each report adds
        /// one more, giving three-segment paths such as Rapportage.Facturen.Openstaand.
        /// </summary>
        public const string Rapportage = "Rapportage";
        //klanten
        public const string RapportageKlanten = "Rapportage.Klanten";
        public const string RapportageKlantenAdressenlijst = "Rapportage.Klanten.Adressenlijst";
        public const string RapportageKlantenAankomstlijstklanten = "Rapportage.Klanten.Aankomstlijst klanten";
        public const string RapportageKlantenVertreklijstklanten = "Rapportage.Klanten.Vertreklijst klanten";
        public const string RapportageKlantenAanwezigheidslijst = "Rapportage.Klanten.Aanwezigheidslijst";
        //reserveringen
        public const string RapportageReserveringen = "Rapportage.Reserveringen";
        public const string RapportageReserveringenAllereserveringen = "Rapportage.Reserveringen.Alle reserveringen";
		public const string RapportageReserveringenOpenstaand = "Rapportage.Reserveringen.Openstaand";
		public const string RapportageReserveringenOpenstaandmetaanbetaling = "Rapportage.Reserveringen.Openstaand met aanbetaling";
		public const string RapportageReserveringenOpenstaandzonderaanbetaling = "Rapportage.Reserveringen.Openstaand zonder aanbetaling";
		public const string RapportageReserveringenVervallenaanbetalingen = "Rapportage.Reserveringen.Vervallen aanbetalingen";
		public const string RapportageReserveringenVervallenrestbetalingen = "Rapportage.Reserveringen.Vervallen restbetalingen";
		public const string RapportageReserveringenNietgefactureerd = "Rapportage.Reserveringen.Niet gefactureerd";
        //facturen
        public const string RapportageFacturen = "Rapportage.Facturen";
		public const string RapportageFacturenAllefacturen = "Rapportage.Facturen.Alle facturen";
		public const string RapportageFacturenOpenstaand = "Rapportage.Facturen.Openstaand";
		public const string RapportageFacturenVervallen = "Rapportage.Facturen.Vervallen";
		public const string RapportageFacturenGefactureerdekosten = "Rapportage.Facturen.Gefactureerde kosten";
        //accommodaties
        public const string RapportageAccommodaties = "Rapportage.Accommodaties";
        public const string RapportageAccommodatiesWissellijst = "Rapportage.Accommodaties.Wissellijst";
        public const string RapportageAccommodatiesSchoonmaaklijstopvertrekdatum = "Rapportage.Accommodaties.Schoonmaaklijst op vertrekdatum";
        public const string RapportageAccommodatiesSchoonmaaklijstopaankomstdatum = "Rapportage.Accommodaties.Schoonmaaklijst op aankomstdatum";
        public const string RapportageAccommodatiesSchoonmaaklijstaccommodaties = "Rapportage.Accommodaties.Schoonmaaklijst accommodaties";
        public const string RapportageAccommodatiesBezettingsgraad = "Rapportage.Accommodaties.Bezettingsgraad";
        public const string RapportageAccommodatiesAangiftetoeristenbelasting = "Rapportage.Accommodaties.Aangifte toeristenbelasting";
        public const string RapportageAccommodatiesSchoonmaaklijsthotel = "Rapportage.Accommodaties.Schoonmaaklijst hotel";
        public const string RapportageAccommodatiesAangifteCBS = "Rapportage.Accommodaties.Aangifte CBS";
        public const string RapportageAccommodatiesBezettingsoverzicht = "Rapportage.Accommodaties.Bezettingsoverzicht";
        public const string RapportageAccommodatiesBoekingstand = "Rapportage.Accommodaties.Boekingstand";
        public const string RapportageAccommodatiesPickup = "Rapportage.Accommodaties.Pickup";
        public const string RapportageAccommodatiesTargetspertype = "Rapportage.Accommodaties.Targets per type";
        public const string RapportageAccommodatiesOmzetverloop = "Rapportage.Accommodaties.Omzetverloop";
        public const string RapportageAccommodatiesOmzetoverzicht = "Rapportage.Accommodaties.Omzetoverzicht";
        
        /// <summary>
        /// Kosten and Taken are direct children of Rapportage, and no deeper paths are defined for
        /// them here.
        /// </summary>
        public const string RapportageKosten = "Rapportage.Kosten";
        public const string RapportageTaken = "Rapportage.Taken";
        //eigenaren
        public const string RapportageEigenaren = "Rapportage.Eigenaren";
        public const string RapportageEigenarenAdressenlijst = "Rapportage.Eigenaren.Adressenlijst";
        public const string RapportageEigenarenEindafrekeningen = "Rapportage.Eigenaren.Eindafrekeningen";
        public const string RapportageEigenarenOmzeteigenaren = "Rapportage.Eigenaren.Omzet eigenaren";
        /// <summary>
        /// The final segment here is Eigenaren eigen gebruik, which differs from the wording of the
        /// constant name.
        /// </summary>
        public const string RapportageEigenarenOmzeteigenareneigengebruik = "Rapportage.Eigenaren.Eigenaren eigen gebruik";
        //betalingen
        public const string RapportageBetalingen = "Rapportage.Betalingen";
        #endregion
    }
}

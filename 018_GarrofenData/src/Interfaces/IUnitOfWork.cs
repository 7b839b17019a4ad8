/*
 * Declares the main database session. Each property is an IRepository over one entity set that can
 * be queried with LINQ directly. Changes made through the repositories wait in the session until a
 * Commit form writes them together. BeginTransaction lets several commits share one database
 * transaction, and ExecuteScalar and ExecuteNonQuery run SQL text next to the repositories.
 * ReservationRepository serves read-only day lists built from the same kind of entities.
 */
using System.Data;
using System.Threading.Tasks;
using Garrofen.Data.Models;
using Garrofen.Models;

namespace Garrofen.Data.Interfaces
{
    /// <summary>
    /// One database session: a repository per table/view on one shared context, saved together by
    /// Commit. Disposing it closes the session.
    /// </summary>
    public interface IUnitOfWork : System.IDisposable
    {
        IRepository<UpdateChannels> UpdateChannels { get; }
        /// <summary>
        /// ArrangementMap keeps KortingspercentageBedrag out of the table. Commit therefore never
        /// stores it, and a LINQ query that filters or sorts on it cannot be translated.
        /// </summary>
        IRepository<Models.Arrangement> Arrangement { get; }
        /// <summary>
        /// AccommodatieAfbeelding and SleepPlace rows each require an existing Accommodatie, so
        /// they have to be added with or after their Accommodatie.
        /// </summary>
        IRepository<Models.Accommodatie> Accommodatie { get; }
        IRepository<Models.Taak> Taak { get; }
        IRepository<Models.TaakDefinitie> TaakDefinitie { get; }
        /// <summary>
        /// Each row points to its Accommodatie through the Accommodatie column, and Accommodatie1
        /// is the loaded row.
        /// </summary>
        IRepository<Models.AccommodatieAfbeelding> AccommodatieAfbeelding { get; }
        IRepository<Models.ArrangementAfbeelding> ArrangementAfbeelding { get; }
        /// <summary>
        /// Each row requires both an Arrangement (column Arrangement) and a Taal (column Taal).
        /// </summary>
        IRepository<Models.ArrangementLand> ArrangementLand { get; }
        IRepository<Models.ArrangementAccommodaties> ArrangementAccommodaties { get; }
        /// <summary>
        /// The property is named ArrangementKosten but holds ArrangementExtraKosten rows. Each row
        /// is tied to one Arrangement and one ExtraKosten.
        /// </summary>
        IRepository<Models.ArrangementExtraKosten> ArrangementKosten { get; }
        IRepository<Models.AccommodatieKenmerk> AccommodatieKenmerk { get; }
        IRepository<Models.AccommodatieBlokkering> AccommodatieBlokkering { get; }
        IRepository<Models.AccommodatieChannelSetting> AccommodatieChannelSetting { get; }
        IRepository<Models.AccommodatieKosten> AccommodatieKosten { get; }
        IRepository<Models.AccommodatieEigenaarRegel> AccommodatieEigenaarRegel { get; }
        IRepository<Models.AccommodatieLand> AccommodatieLand { get; }
        IRepository<Models.AccommodationRoom> AccommodationRoom { get; }
        IRepository<Models.AccommodationRoomFeature> AccommodationRoomFeature { get; }
        IRepository<Models.ReserveringGroepOmschrijving> ReserveringGroepOmschrijving { get; }
        IRepository<Models.Actie> Actie { get; }
        IRepository<Garrofen.Models.Alert> Alert { get; }
        /// <summary>
        /// Each SleepPlace requires an Accommodatie through AccommodatieID.
        /// </summary>
        IRepository<Models.SleepPlace> SleepPlaces { get; }
        IRepository<Models.ActiePrijs> ActiePrijs { get; }
        IRepository<Models.ActieAccommodatie> ActieAccommodatie { get; }
        IRepository<Models.ActieStaffel> ActieStaffel { get; }
        IRepository<Models.ActieOmschrijving> ActieOmschrijving { get; }
        IRepository<Models.Analyse> Analyse { get; }
        IRepository<Models.Audit> Audit { get; }
        IRepository<Models.Betaling> Betaling { get; }
        IRepository<Models.Boekingstabel> Boekingstabel { get; }
        IRepository<Models.BookingPrice> BookingPrice { get; }
        IRepository<Models.BtwPercentage> BtwPercentage { get; }
        IRepository<Models.EmailTemplate> EmailTemplate { get; }
        IRepository<Models.ExtraKosten> ExtraKosten { get; }
        IRepository<Models.ExtraKostenLand> ExtraKostenLand { get; }
        IRepository<Models.ExtraKostenPrijs> ExtraKostenPrijs { get; }
        IRepository<Models.ChannelCorrection> ChannelCorrection { get; }
        IRepository<Models.Gebruiker> Gebruiker { get; }
        /// <summary>
        /// GetInstellingAsync reads the table's single row with FirstOrDefaultAsync, which gives
        /// null when the table is empty.
        /// </summary>
        IRepository<Models.Instelling> Instelling { get; }
        IRepository<Models.PrintField> PrintField { get; }
        /// <summary>
        /// GetInstellingOnlineAsync reads the single row the same way, giving null on an empty
        /// table.
        /// </summary>
        IRepository<Models.InstellingenOnline> InstellingenOnline { get; }
        IRepository<Models.Kenmerk> Kenmerk { get; }
        IRepository<KlantView> KlantView { get; }
        IRepository<Models.KenmerkOmschrijving> KenmerkOmschrijving { get; }
        IRepository<Models.Klant> Klant { get; }
        IRepository<Review> Review { get; }
        IRepository<ReviewAccommodation> ReviewAccommodation { get; }
        IRepository<ReviewQuestion> ReviewQuestion { get; }
        IRepository<ReviewQuestionResult> ReviewQuestionResult { get; }
        IRepository<ReviewResult> ReviewResult { get; }
        IRepository<Models.KortingJaar> KortingJaar { get; }
        IRepository<Models.Kortingperiode> Kortingperiode { get; }
        IRepository<Models.Land> Land { get; }
        IRepository<Models.LandOmschrijving> LandOmschrijving { get; }
        IRepository<Models.OpenstaandeReserveringen> OpenstaandeReserveringen { get; }
        IRepository<Models.PrijsPeriode> PrijsPeriode { get; }
        IRepository<Models.Prijs> Prijs { get; }
        IRepository<Models.RateplanChannelSetting> RateplanChannelSetting { get; }
        IRepository<Models.Recht> Recht { get; }
        /// <summary>
        /// This set still holds soft-deleted reservations. ReservationRepository reads it directly
        /// and adds IsDeleted == null, together with statuses 1, 2 and 16, itself.
        /// </summary>
        IRepository<Models.Reservering> Reservering { get; }
        IRepository<Models.ReserveringPaymentStatus> ReserveringPaymentStatus { get; }
        IRepository<Models.ReserveringPaymentStatusTerminal> ReserveringPaymentStatusTerminal { get; }
        IRepository<Models.ReserveringenMetAlleenAanbetaling> ReserveringenMetAlleenAanbetaling { get; }
        IRepository<Models.ReserveringenView> ReserveringenView { get; }
        IRepository<Models.ReserveringenGroupedView> ReserveringenGroupedView { get; }
        /// <summary>
        /// Its language rows in ReserveringLayoutTaal each require a ReserveringLayoutID.
        /// </summary>
        IRepository<Models.ReserveringLayout> ReserveringLayout { get; }
        IRepository<Models.ReserveringLayoutTaal> ReserveringLayoutTaal { get; }
        /// <summary>
        /// Its language rows, LayoutBriefTalen, each require a LayoutBriefID.
        /// </summary>
        IRepository<LayoutBrief> LayoutBrief { get; }
        IRepository<LayoutBriefTaal> LayoutBriefTaal { get; }
        IRepository<Models.ReserveringGroep> ReserveringGroep { get; }
        /// <summary>
        /// ReservationRepository treats as rented rooms only the lines with RegelSoort Accommodatie
        /// and a loaded Accommodatie1.
        /// </summary>
        IRepository<Models.ReserveringRegel> ReserveringRegel { get; }
        IRepository<Models.InformationalReservationLine> InformationalReservationLines { get; }
        IRepository<Models.ReserveringReiziger> ReserveringReiziger { get; }
        IRepository<Models.ReserveringRegelActie> ReserveringRegelActie { get; }
        IRepository<Models.Taal> Taal { get; }
        IRepository<Models.Vakantie> Vakantie { get; }
        /// <summary>
        /// A Touroperator owns required Prijzen, Voorraad, Costs and Actions rows. The child rows
        /// cannot exist without it.
        /// </summary>
        IRepository<Models.Touroperator> Touroperator { get; }
        IRepository<Models.TouroperatorCosts> TouroperatorCosts { get; }
        IRepository<Models.TouroperatorAction> TouroperatorActions { get; }
        IRepository<Models.Betaalwijze> Betaalwijze { get; }
        /// <summary>
        /// Which column of a Bijlage holds its content, Bestand or Stream, depends on StorageType.
        /// </summary>
        IRepository<Models.Bijlage> Bijlage { get; }
        /// <summary>
        /// This is Models.Account of this database, not the services-database Account.
        /// </summary>
        IRepository<Models.Account> Account { get; }
        IRepository<Models.Park> Park { get; }
        IRepository<Models.ParkAfbeelding> ParkAfbeelding { get; }
        IRepository<Models.ParkKenmerk> ParkKenmerk { get; }
        IRepository<Models.ParkLand> ParkLand { get; }
        IRepository<Models.OTA_Access> OTA_Access { get; }
        IRepository<Models.OTA_Access_ResStatus> OTA_Access_ResStatus { get; }
        IRepository<Models.Rateplan> Rateplan { get; }
        IRepository<Models.RateplanAccommodation> RateplanAccommodation { get; }
        IRepository<Models.RateplanCosts> RateplanCosts { get; }
        IRepository<Models.RateplanPrice> RateplanPrice { get; }
        IRepository<Models.RateplanClosed> RateplanClosed { get; }
        IRepository<Models.RateplanLand> RateplanLand { get; }
        /// <summary>
        /// ReserveringNummerMap and FactuurNummerMap map this Garrofen.Models type and the next one
        /// to tables of the same name.
        /// </summary>
        IRepository<Garrofen.Models.ReserveringNummer> ReserveringNummer { get; }
        IRepository<Garrofen.Models.FactuurNummer> FactuurNummer { get; }
        IRepository<Garrofen.Models.UsedPricePart> UsedPricePart { get; }
        IRepository<Models.ChannelReservationLog> ChannelReservationLog { get; }
        /// <summary>
        /// Documents name their owner by BusinessType and BusinessId, not by a foreign key.
        /// ReservationRepository counts the non-preview, non-deleted documents with BusinessType
        /// Reserveringen per reservation ID.
        /// </summary>
        IRepository<Models.GeneratedDocument> GeneratedDocument { get; }
        IRepository<Garrofen.Models.Prices.PriceLayer> PriceLayer { get; }
        IRepository<Garrofen.Models.Prices.PriceDefinition> PriceDefinition { get; }
        IRepository<Garrofen.Models.Prices.StayPeriod> StayPeriod { get; }
        IRepository<Garrofen.Models.Prices.PriceAddOn> PriceAddOn { get; }
        IRepository<Models.GarrofenMessage> GarrofenMessage { get; }
        IRepository<Models.GarrofenMessageThread> GarrofenMessageThread { get; }
        IRepository<Models.ConnectedOwner> ConnectedOwners { get; }
        IRepository<Garrofen.Models.CommisionAgreement> CommisionAgreement { get; }
        IRepository<Garrofen.Models.AccommodationCommisionAgreement> AccommodationCommisionAgreement { get; }
        string Hash { get; }
        string DatabaseName { get; }
        /// <summary>
        /// Writes the pending changes of all repositories in one save and returns an int. As
        /// IDatumtijdLaatstGewijzigd states, each save stamps one server time on the rows it
        /// changes.
        /// </summary>
        int Commit();
        int Commit(bool clientWins);
        int CommitWithoutDateTime();
        int CommitWithoutDateTime(bool clientWins);
        Task<int> CommitAsync();
        Task<int> CommitAsync(bool clientWins);
        bool NeedsSave();
        void Cancel();
        /// <summary>
        /// The default RepeatableRead keeps locks on the rows read until the transaction ends, so a
        /// long transaction blocks writers. Disposing the returned DbContextTransaction without
        /// committing it rolls the transaction back.
        /// </summary>
        System.Data.Entity.DbContextTransaction BeginTransaction(IsolationLevel isolationLevel = IsolationLevel.RepeatableRead);
        void LockTable<T>(IRepository<T> table) where T : class;
        T ExecuteScalar<T>(string command, params object[] args);
        /// <summary>
        /// Positional arguments fill commandTimeout before args. ExecuteNonQuery(sql, 5) sets a
        /// timeout of 5 and passes no SQL argument, so arguments need the timeout given first, as
        /// in ExecuteNonQuery(sql, 30, 5).
        /// </summary>
        void ExecuteNonQuery(string command, int commandTimeout = 30, params object[] args);
        void SetForBulkOperations();
        void DetectChanges();
        /// <summary>
        /// Its day lists are read with AsNoTracking, so changing the returned entities has no
        /// effect on Commit.
        /// </summary>
        ReservationRepository ReservationRepository { get; }
        /// <summary>
        /// The store attachment content moved out of the database goes to (AttachmentStorageRecord.Store).
        /// </summary>
        StorageType StorageType { get; }
    }
}

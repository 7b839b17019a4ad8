/*
 * Wraps one Entity Framework 6 context (a GarrofenContext) and exposes a generic repository per
 * entity set, all built over that same context so that their tracked changes are saved together.
 * Commit and CommitAsync first detect changes. They then stamp added and modified entities that
 * carry a last-changed timestamp with the database server's time, and turn null string properties
 * into empty strings. Finally they save through the Z.EntityFramework BatchSaveChanges extension,
 * with an optional retry on concurrency conflicts in which the client's values win. Raw SQL
 * helpers run scalar queries and commands in a short retry loop, and BeginTransaction opens a
 * transaction on the same context. The instance owns the context, and Dispose releases it together
 * with every repository.
 */
using System;
using System.Data;
using System.Data.Entity;
using System.Data.Entity.Core.Objects;
using System.Data.Entity.Infrastructure;
using System.Data.SqlClient;
using System.Linq;
using System.Threading.Tasks;
using Garrofen.Data.Helpers;
using Garrofen.Data.Interfaces;
using Garrofen.Data.Models;
using Garrofen.Models;
using Z.EntityFramework.Extensions;
using Z.EntityFramework.Plus;

namespace Garrofen.Data
{
    /// <summary>
    /// Implements both the repository-access and the commit contracts on one object, so whoever
    /// creates it also decides when the shared context's changes are written and when the context
    /// is disposed.
    /// </summary>
    public class UnitOfWork : IUnitOfWorkCore, ICommitUnitOfWork
    {
        /// <summary>
        /// The single context behind every repository, save and raw SQL call here; Dispose sets it
        /// to null, so later calls on this instance find no context.
        /// </summary>
        private DbContext _context;
        /// <summary>
        /// Holds the database name read from the connection in the constructor and is returned
        /// unchanged by Hash.
        /// </summary>
        private string _hash;

        /// <summary>
        /// Reads the connection string from the given object, so a null argument fails before the
        /// empty-string check in the string constructor runs.
        /// </summary>
        public UnitOfWork(IHaveConnectionString connection) : this(connection.ConnectionString)
        {

        }
        /// <summary>
        /// The chained constructor runs first, so _context already exists when the timeout is set;
        /// EF reads CommandTimeout in seconds, and ExecuteNonQuery later overwrites it with its own
        /// argument.
        /// </summary>
        public UnitOfWork(string connectionString, int timeout) : this(connectionString)
        {
            _context.Database.CommandTimeout = timeout;
        }
        public UnitOfWork(string connectionString)
        {
            // A null or empty connection string is rejected here, before any context or repository
            // is created.
            if (string.IsNullOrEmpty(connectionString))
                throw new ArgumentException("connectionString");
            _context = new GarrofenContext(connectionString);
            // With proxies and lazy loading off, entities are plain objects: navigation properties
            // stay empty unless the query loads them explicitly, and edits are only seen when
            // change detection runs.
            _context.Configuration.ProxyCreationEnabled = false;
            _context.Configuration.LazyLoadingEnabled = false;
            // Automatic detection lets EF's own calls such as ChangeTracker.Entries() pick up
            // property edits on these plain objects; SetForBulkOperations later turns it off.
            _context.Configuration.AutoDetectChangesEnabled = true;
            // Registers the license for the Z.EntityFramework extensions before any of their
            // features are used; the commit methods register it again right before each batch
            // save.
            LicenseManager.AddLicense("<license-name>", "<license-key>");
            // This is a static, process-wide setting of the Z.EntityFramework.Plus include
            // feature, so every construction sets it again for all contexts in the process.
            QueryIncludeOptimizedManager.AllowIncludeSubPath = true;

            // DatabaseName and _hash both come from the connection's Database property, so Hash
            // and DatabaseName return the same text.
            DatabaseName = _context.Database.Connection.Database;
            _hash = _context.Database.Connection.Database;
            // Every repository receives this same _context, the one whose change tracker
            // NeedsSave, Cancel and the commit methods act on, so entities staged through
            // different repositories are written in one save.
            GarrofenMessage = new SqlRepository<Models.GarrofenMessage>(_context);
            GarrofenMessageThread = new SqlRepository<Models.GarrofenMessageThread>(_context);
            ConnectedOwners = new SqlRepository<Models.ConnectedOwner>(_context);
            CommisionAgreement = new SqlRepository<Garrofen.Models.CommisionAgreement>(_context);
            AccommodationCommisionAgreement = new SqlRepository<Garrofen.Models.AccommodationCommisionAgreement>(_context);
            PriceLayer = new SqlRepository<Garrofen.Models.Prices.PriceLayer>(_context);
            StayPeriod = new SqlRepository<Garrofen.Models.Prices.StayPeriod>(_context);
            PriceDefinition = new SqlRepository<Garrofen.Models.Prices.PriceDefinition>(_context);
            PriceAddOn = new SqlRepository<Garrofen.Models.Prices.PriceAddOn>(_context);
            Accommodatie = new SqlRepository<Models.Accommodatie>(_context);
            AccommodatieAfbeelding = new SqlRepository<Models.AccommodatieAfbeelding>(_context);
            AccommodatieBlokkering = new SqlRepository<Models.AccommodatieBlokkering>(_context);
            AccommodatieChannelSetting = new SqlRepository<Models.AccommodatieChannelSetting>(_context);
            AccommodatieEigenaarRegel = new SqlRepository<Models.AccommodatieEigenaarRegel>(_context);
            AccommodatieKenmerk = new SqlRepository<Models.AccommodatieKenmerk>(_context);
            AccommodatieKosten = new SqlRepository<Models.AccommodatieKosten>(_context);
            AccommodatieLand = new SqlRepository<Models.AccommodatieLand>(_context);
            AccommodationRoom = new SqlRepository<Models.AccommodationRoom>(_context);
            AccommodationRoomFeature = new SqlRepository<Models.AccommodationRoomFeature>(_context);
            Account = new SqlRepository<Models.Account>(_context);
            Actie = new SqlRepository<Models.Actie>(_context);
            ActieAccommodatie = new SqlRepository<Models.ActieAccommodatie>(_context);
            ActieOmschrijving = new SqlRepository<Models.ActieOmschrijving>(_context);
            ActiePrijs = new SqlRepository<Models.ActiePrijs>(_context);
            ActieStaffel = new SqlRepository<Models.ActieStaffel>(_context);
            Alert = new SqlRepository<Garrofen.Models.Alert>(_context);
            Analyse = new SqlRepository<Models.Analyse>(_context);
            Arrangement = new SqlRepository<Models.Arrangement>(_context);
            ArrangementAccommodaties = new SqlRepository<Models.ArrangementAccommodaties>(_context);
            ArrangementAfbeelding = new SqlRepository<Models.ArrangementAfbeelding>(_context);
            ArrangementKosten = new SqlRepository<Models.ArrangementExtraKosten>(_context);
            ArrangementLand = new SqlRepository<Models.ArrangementLand>(_context);
            Audit = new SqlRepository<Models.Audit>(_context);
            Betaalwijze = new SqlRepository<Models.Betaalwijze>(_context);
            Betaling = new SqlRepository<Models.Betaling>(_context);
            Bijlage = new SqlRepository<Models.Bijlage>(_context);
            Boekingstabel = new SqlRepository<Models.Boekingstabel>(_context);
            BookingPrice = new SqlRepository<Models.BookingPrice>(_context);
            BtwPercentage = new SqlRepository<Models.BtwPercentage>(_context);
            ChannelCorrection = new SqlRepository<Models.ChannelCorrection>(_context);
            ChannelReservationLog = new SqlRepository<Models.ChannelReservationLog>(_context);
            EmailTemplate = new SqlRepository<Models.EmailTemplate>(_context);
            ExtraKosten = new SqlRepository<Models.ExtraKosten>(_context);
            ExtraKostenLand = new SqlRepository<Models.ExtraKostenLand>(_context);
            ExtraKostenPrijs = new SqlRepository<Models.ExtraKostenPrijs>(_context);
            FactuurNummer = new SqlRepository<Garrofen.Models.FactuurNummer>(_context);
            Gebruiker = new SqlRepository<Models.Gebruiker>(_context);
            GeneratedDocument = new SqlRepository<Models.GeneratedDocument>(_context);
            Instelling = new SqlRepository<Models.Instelling>(_context);
            InstellingenOnline = new SqlRepository<Models.InstellingenOnline>(_context);
            Kenmerk = new SqlRepository<Models.Kenmerk>(_context);
            KenmerkOmschrijving = new SqlRepository<Models.KenmerkOmschrijving>(_context);
            Klant = new SqlRepository<Models.Klant>(_context);
            KortingJaar = new SqlRepository<Models.KortingJaar>(_context);
            Kortingperiode = new SqlRepository<Models.Kortingperiode>(_context);
            Land = new SqlRepository<Models.Land>(_context);
            LandOmschrijving = new SqlRepository<Models.LandOmschrijving>(_context);
            LayoutBrief = new SqlRepository<Models.LayoutBrief>(_context);
            LayoutBriefTaal = new SqlRepository<Models.LayoutBriefTaal>(_context);
            NuvoposReservering = new SqlRepository<Models.NuvoposReservering>(_context);
            OTA_Access = new SqlRepository<Models.OTA_Access>(_context);
            OTA_Access_ResStatus = new SqlRepository<Models.OTA_Access_ResStatus>(_context);
            OpenstaandeReserveringen = new SqlRepository<Models.OpenstaandeReserveringen>(_context);
            Park = new SqlRepository<Models.Park>(_context);
            ParkAfbeelding = new SqlRepository<Models.ParkAfbeelding>(_context);
            ParkKenmerk = new SqlRepository<Models.ParkKenmerk>(_context);
            ParkLand = new SqlRepository<Models.ParkLand>(_context);
            Prijs = new SqlRepository<Models.Prijs>(_context);
            PrijsPeriode = new SqlRepository<Models.PrijsPeriode>(_context);
            Rateplan = new SqlRepository<Models.Rateplan>(_context);
            RateplanAccommodation = new SqlRepository<Models.RateplanAccommodation>(_context);
            RateplanChannelSetting = new SqlRepository<Models.RateplanChannelSetting>(_context);
            RateplanClosed = new SqlRepository<Models.RateplanClosed>(_context);
            RateplanCosts = new SqlRepository<Models.RateplanCosts>(_context);
            RateplanLand = new SqlRepository<Models.RateplanLand>(_context);
            RateplanPrice = new SqlRepository<Models.RateplanPrice>(_context);
            Recht = new SqlRepository<Models.Recht>(_context);
            Reservering = new SqlRepository<Models.Reservering>(_context);
            ReserveringGroep = new SqlRepository<Models.ReserveringGroep>(_context);
            ReserveringGroepOmschrijving = new SqlRepository<Models.ReserveringGroepOmschrijving>(_context);
            ReserveringLayout = new SqlRepository<Models.ReserveringLayout>(_context);
            ReserveringLayoutTaal = new SqlRepository<Models.ReserveringLayoutTaal>(_context);
            ReserveringNummer = new SqlRepository<Garrofen.Models.ReserveringNummer>(_context);
            ReserveringPaymentStatus = new SqlRepository<Models.ReserveringPaymentStatus>(_context);
            ReserveringPaymentStatusTerminal = new SqlRepository<Models.ReserveringPaymentStatusTerminal>(_context);
            ReserveringRegel = new SqlRepository<Models.ReserveringRegel>(_context);
            InformationalReservationLines = new SqlRepository<Models.InformationalReservationLine>(_context);
            ReserveringRegelActie = new SqlRepository<Models.ReserveringRegelActie>(_context);
            ReserveringReiziger = new SqlRepository<Models.ReserveringReiziger>(_context);
            ReserveringenGroupedView = new SqlRepository<Models.ReserveringenGroupedView>(_context);
            ReserveringenMetAlleenAanbetaling = new SqlRepository<Models.ReserveringenMetAlleenAanbetaling>(_context);
            ReserveringenView = new SqlRepository<Models.ReserveringenView>(_context);
            Review = new SqlRepository<Review>(_context);
            ReviewAccommodation = new SqlRepository<ReviewAccommodation>(_context);
            ReviewQuestion = new SqlRepository<ReviewQuestion>(_context);
            ReviewQuestionResult = new SqlRepository<ReviewQuestionResult>(_context);
            ReviewResult = new SqlRepository<ReviewResult>(_context);
            SleepPlaces = new SqlRepository<Models.SleepPlace>(_context);
            SyncTable = new SqlRepository<Models.SyncTable>(_context);
            Taak = new SqlRepository<Models.Taak>(_context);
            TaakDefinitie = new SqlRepository<Models.TaakDefinitie>(_context);
            Taal = new SqlRepository<Models.Taal>(_context);
            Touroperator = new SqlRepository<Models.Touroperator>(_context);
            TouroperatorCosts = new SqlRepository<Models.TouroperatorCosts>(_context);
            TouroperatorActions = new SqlRepository<Models.TouroperatorAction>(_context);
            UpdateChannels = new SqlRepository<Models.UpdateChannels>(_context);
            UsedPricePart = new SqlRepository<Garrofen.Models.UsedPricePart>(_context);
            Vakantie = new SqlRepository<Models.Vakantie>(_context);
            PrintField = new SqlRepository<Models.PrintField>(_context);
            KlantView = new SqlRepository<Garrofen.Models.KlantView>(_context);
        }


        /// <summary>
        /// Saves with clientWins off, so the first concurrency conflict propagates, and stamps
        /// last-changed timestamps.
        /// </summary>
        public int Commit()
        {
            return Commit(false);
        }

        /// <summary>
        /// Same as Commit() but leaves DatumtijdLaatstGewijzigd values as the caller set them; null
        /// strings are still replaced.
        /// </summary>
        public int CommitWithoutDateTime()
        {
            return Commit(false, true);
        }

        /// <summary>
        /// Lets the caller choose conflict handling while still skipping the timestamp stamping.
        /// </summary>
        public int CommitWithoutDateTime(bool clientWins)
        {
            return Commit(clientWins, true);
        }

        /// <summary>
        /// Entries() runs change detection itself only while AutoDetectChangesEnabled is true;
        /// after SetForBulkOperations, edits made to tracked entities show up here only once
        /// DetectChanges has been called.
        /// </summary>
        public bool NeedsSave()
        {
            return _context.ChangeTracker.Entries().Any(e => e.State == EntityState.Modified || e.State == EntityState.Added || e.State == EntityState.Deleted);
        }

        /// <summary>
        /// Discards pending work by detaching every changed entity rather than restoring its
        /// values: the objects keep their edited values in memory but are no longer tracked, and
        /// the next commit ignores them.
        /// </summary>
        public void Cancel()
        {
            // Explicit detection makes property edits visible as Modified even when automatic
            // detection is off, so they are detached too.
            _context.ChangeTracker.DetectChanges();
            // ToList copies the entries first, because changing an entry's state while enumerating
            // the tracker would change the collection being walked.
            foreach (var entry in _context.ChangeTracker.Entries().Where(x => x.State != EntityState.Unchanged).ToList())
            {
                entry.State = EntityState.Detached;
            }
        }

        /// <summary>
        /// Prepares the pending changes just before a save; it expects DetectChanges to have run
        /// already, because the ObjectStateManager it reads does not detect changes by itself.
        /// </summary>
        private void BeforeCommit(bool withoutDatetime)
        {
            // Reads the time from the database server, not the application machine, with one query
            // per commit; the query runs even when withoutDatetime is true.
            var time = _context.Database.SqlQuery<DateTime>("SELECT getdate()").AsEnumerable().First();
            // Drops to the underlying ObjectContext because its ObjectStateManager can list
            // entries filtered by state.
            var objCtx = ((IObjectContextAdapter)_context).ObjectContext;
            var omds = objCtx.ObjectStateManager;
            // The union is lazy and is enumerated once by each loop below; Deleted entries are
            // left out, so deleted rows are neither stamped nor filled.
            var changeSet = omds.GetObjectStateEntries(EntityState.Added).Union(omds.GetObjectStateEntries(EntityState.Modified));

            if (!withoutDatetime)
            {
                // align dates that are used for change management with a single sql time to avoid rounding issues on save
                foreach (var o in changeSet)
                {
                    // Only entities implementing IDatumtijdLaatstGewijzigd are stamped; with two
                    // such entities in one commit, both get exactly the same time value.
                    if (o.Entity is Garrofen.Data.Interfaces.IDatumtijdLaatstGewijzigd)
                    {
                        ((Garrofen.Data.Interfaces.IDatumtijdLaatstGewijzigd)o.Entity).DatumtijdLaatstGewijzigd = time;
                    }
                }
            }

            // Runs whatever withoutDatetime is; relationship entries in the state manager have no
            // entity, and FillNullStringsWithEmptyString returns early on null.
            foreach (var o in changeSet)
            {
                FillNullStringsWithEmptyString(o.Entity);
            }
        }

        /// <summary>
        /// Shared synchronous path of all Commit overloads: detect changes, prepare entries, then
        /// save in a loop that repeats only when clientWins is true and a concurrency conflict
        /// occurs.
        /// </summary>
        private int Commit(bool clientWins, bool withoutDatetime)
        {
            // Without this call, edits to tracked plain objects would not yet be marked Modified,
            // and BeforeCommit would neither stamp nor fill them.
            _context.ChangeTracker.DetectChanges();
            BeforeCommit(withoutDatetime);
            bool resave;
            // Counts conflict retries and caps attempts at three, as traced at the catch below.
            int resaveCount = 0;
            do
            {
                resave = false;
                try
                {
                    LicenseManager.AddLicense("<license-name>", "<license-key>");
                    // Saves all pending inserts, updates and deletes of the shared context through
                    // the Z.EntityFramework batch extension.
                    _context.BatchSaveChanges();
                }
                catch (DbUpdateConcurrencyException updateConcurrencyException)
                {
                    // Trace with clientWins true: the first conflict raises the count from 0 to 1,
                    // the second from 1 to 2, and the third finds 2 and rethrows, so at most three
                    // saves are tried; with clientWins false the first conflict rethrows.
                    if (clientWins == false || resaveCount == 2)
                    {
                        throw;
                    }
                    resave = true;
                    resaveCount++;
                    foreach (var entry in updateConcurrencyException.Entries)
                    {
                        // Replacing the original values with the row as now stored makes the next
                        // save's concurrency check match the database, so the client's current
                        // values overwrite the other writer's.
                        entry.OriginalValues.SetValues(entry.GetDatabaseValues());
                    }
                }
            }
            while (resave && resaveCount <= 3);
            return 0;
        }

        /// <summary>
        /// Public entry for saving with optional client-wins retry; timestamps are always stamped
        /// on this path.
        /// </summary>
        public int Commit(bool clientWins)
        {
            return Commit(clientWins, false);
        }

        /// <summary>
        /// Public, so callers can normalize any object before saving; the commit methods call it on
        /// each added or modified entity.
        /// </summary>
        public void FillNullStringsWithEmptyString(object item)
        {
            if (item == null)
            {
                return;
            }

            // Reflects over the public properties of the runtime type, so derived types get their
            // own string properties filled too.
            foreach (var pI in item.GetType().GetProperties().ToArray())
            {
                // Only writable properties whose type is exactly string qualify; read-only
                // properties and other types are skipped.
                if (pI.CanWrite && pI.PropertyType.FullName == "System.String")
                {
                    // Only nulls are replaced: for an entity with Naam null and Code "A", Naam
                    // becomes "" and Code stays "A".
                    if (pI.GetValue(item, null) == null)
                    {
                        pI.SetValue(item, "", null);
                    }
                }
            }
        }


        /// <summary>
        /// The repositories are read-only properties assigned once in the constructor, and each one
        /// wraps the shared _context.
        /// </summary>
        public IRepository<UpdateChannels> UpdateChannels { get; }
        public IRepository<Models.Arrangement> Arrangement { get; }
        public IRepository<Models.Accommodatie> Accommodatie { get; }
        public IRepository<Models.Taak> Taak { get; }
        public IRepository<Models.TaakDefinitie> TaakDefinitie { get; }
        public IRepository<Models.AccommodatieAfbeelding> AccommodatieAfbeelding { get; }
        public IRepository<Models.ArrangementAfbeelding> ArrangementAfbeelding { get; }
        public IRepository<Models.ArrangementLand> ArrangementLand { get; }
        public IRepository<Models.ArrangementAccommodaties> ArrangementAccommodaties { get; }
        public IRepository<Models.ArrangementExtraKosten> ArrangementKosten { get; }
        public IRepository<Models.AccommodatieKenmerk> AccommodatieKenmerk { get; }
        public IRepository<Models.AccommodatieBlokkering> AccommodatieBlokkering { get; }
        public IRepository<Models.AccommodatieChannelSetting> AccommodatieChannelSetting { get; }
        public IRepository<Models.AccommodatieKosten> AccommodatieKosten { get; }
        public IRepository<Models.AccommodatieEigenaarRegel> AccommodatieEigenaarRegel { get; }
        public IRepository<Models.AccommodatieLand> AccommodatieLand { get; }
        public IRepository<Models.AccommodationRoom> AccommodationRoom { get; }
        public IRepository<Models.AccommodationRoomFeature> AccommodationRoomFeature { get; }
        public IRepository<Models.ReserveringGroepOmschrijving> ReserveringGroepOmschrijving { get; }
        public IRepository<Models.Actie> Actie { get; }
        public IRepository<Garrofen.Models.Alert> Alert { get; }
        public IRepository<Models.SleepPlace> SleepPlaces { get; }
        public IRepository<Models.ActiePrijs> ActiePrijs { get; }
        public IRepository<Models.ActieAccommodatie> ActieAccommodatie { get; }
        public IRepository<Models.ActieStaffel> ActieStaffel { get; }
        public IRepository<Models.ActieOmschrijving> ActieOmschrijving { get; }
        public IRepository<Models.Analyse> Analyse { get; }
        public IRepository<Models.Audit> Audit { get; }
        public IRepository<Models.Betaling> Betaling { get; }
        public IRepository<Models.Boekingstabel> Boekingstabel { get; }
        public IRepository<Models.BookingPrice> BookingPrice { get; }
        public IRepository<Models.BtwPercentage> BtwPercentage { get; }
        public IRepository<Models.EmailTemplate> EmailTemplate { get; }
        public IRepository<Models.ExtraKosten> ExtraKosten { get; }
        public IRepository<Models.ExtraKostenLand> ExtraKostenLand { get; }
        public IRepository<Models.ExtraKostenPrijs> ExtraKostenPrijs { get; }
        public IRepository<Models.ChannelCorrection> ChannelCorrection { get; }
        public IRepository<Models.Gebruiker> Gebruiker { get; }
        public IRepository<Models.Instelling> Instelling { get; }
        public IRepository<Models.PrintField> PrintField { get; }
        public IRepository<Models.InstellingenOnline> InstellingenOnline { get; }
        public IRepository<Models.Kenmerk> Kenmerk { get; }
        public IRepository<KlantView> KlantView { get; }
        public IRepository<Models.KenmerkOmschrijving> KenmerkOmschrijving { get; }
        public IRepository<Models.Klant> Klant { get; }
        public IRepository<Review> Review { get; }
        public IRepository<ReviewAccommodation> ReviewAccommodation { get; }
        public IRepository<ReviewQuestion> ReviewQuestion { get; }
        public IRepository<ReviewQuestionResult> ReviewQuestionResult { get; }
        public IRepository<ReviewResult> ReviewResult { get; }
        public IRepository<Models.KortingJaar> KortingJaar { get; }
        public IRepository<Models.Kortingperiode> Kortingperiode { get; }
        public IRepository<Models.Land> Land { get; }
        public IRepository<Models.LandOmschrijving> LandOmschrijving { get; }
        public IRepository<Models.OpenstaandeReserveringen> OpenstaandeReserveringen { get; }
        public IRepository<Models.PrijsPeriode> PrijsPeriode { get; }
        public IRepository<Models.Prijs> Prijs { get; }
        public IRepository<Models.RateplanChannelSetting> RateplanChannelSetting { get; }
        public IRepository<Models.Recht> Recht { get; }
        public IRepository<Models.Reservering> Reservering { get; }
        public IRepository<Models.ReserveringPaymentStatus> ReserveringPaymentStatus { get; }
        public IRepository<Models.ReserveringPaymentStatusTerminal> ReserveringPaymentStatusTerminal { get; }
        public IRepository<Models.ReserveringenMetAlleenAanbetaling> ReserveringenMetAlleenAanbetaling { get; }
        public IRepository<Models.ReserveringenView> ReserveringenView { get; }
        public IRepository<Models.ReserveringenGroupedView> ReserveringenGroupedView { get; }
        public IRepository<Models.ReserveringLayout> ReserveringLayout { get; }
        public IRepository<Models.ReserveringLayoutTaal> ReserveringLayoutTaal { get; }
        public IRepository<LayoutBrief> LayoutBrief { get; }
        public IRepository<LayoutBriefTaal> LayoutBriefTaal { get; }
        public IRepository<Models.ReserveringGroep> ReserveringGroep { get; }
        public IRepository<Models.ReserveringRegel> ReserveringRegel { get; }
        public IRepository<Models.InformationalReservationLine> InformationalReservationLines { get; }
        public IRepository<Models.ReserveringReiziger> ReserveringReiziger { get; }
        public IRepository<Models.ReserveringRegelActie> ReserveringRegelActie { get; }
        public IRepository<Models.SyncTable> SyncTable { get; }
        public IRepository<Models.Taal> Taal { get; }
        public IRepository<Models.Vakantie> Vakantie { get; }
        public IRepository<Models.Touroperator> Touroperator { get; }
        public IRepository<Models.TouroperatorCosts> TouroperatorCosts { get; }
        public IRepository<Models.TouroperatorAction> TouroperatorActions { get; }
        public IRepository<Models.Betaalwijze> Betaalwijze { get; }
        public IRepository<Models.Bijlage> Bijlage { get; }
        /// <summary>
        /// Returns the database name captured at construction, the same value as DatabaseName.
        /// </summary>
        public string Hash => _hash;
        public IRepository<Models.Account> Account { get; }
        public IRepository<Models.Park> Park { get; }
        public IRepository<Models.ParkAfbeelding> ParkAfbeelding { get; }
        public IRepository<Models.ParkKenmerk> ParkKenmerk { get; }
        public IRepository<Models.ParkLand> ParkLand { get; }
        public IRepository<Models.OTA_Access> OTA_Access { get; }
        public IRepository<Models.OTA_Access_ResStatus> OTA_Access_ResStatus { get; }
        public IRepository<Models.NuvoposReservering> NuvoposReservering { get; }

        /// <summary>
        /// The private setters allow assignment only from inside this class; the constructor sets
        /// them once.
        /// </summary>
        public IRepository<Models.Rateplan> Rateplan { get; private set; }
        public IRepository<Models.RateplanAccommodation> RateplanAccommodation { get; private set; }
        public IRepository<Models.RateplanCosts> RateplanCosts { get; private set; }
        public IRepository<Models.RateplanPrice> RateplanPrice { get; private set; }
        public IRepository<Models.RateplanClosed> RateplanClosed { get; private set; }
        public IRepository<Models.RateplanLand> RateplanLand { get; private set; }

        public IRepository<Garrofen.Models.ReserveringNummer> ReserveringNummer { get; private set; }
        public IRepository<Garrofen.Models.FactuurNummer> FactuurNummer { get; private set; }
        public IRepository<Garrofen.Models.UsedPricePart> UsedPricePart { get; private set; }
        public IRepository<Models.ChannelReservationLog> ChannelReservationLog { get; private set; }
        public string DatabaseName { get; private set; }
        /// <summary>
        /// Each access builds a new ReservationRepository over the shared context, so callers that
        /// reuse it should keep their own reference.
        /// </summary>
        public ReservationRepository ReservationRepository => new ReservationRepository(_context);
        public IRepository<Models.GeneratedDocument> GeneratedDocument { get; private set; }
        public IRepository<Garrofen.Models.Prices.PriceLayer> PriceLayer { get; private set; }
        public IRepository<Garrofen.Models.Prices.PriceDefinition> PriceDefinition { get; private set; }
        public IRepository<Garrofen.Models.Prices.StayPeriod> StayPeriod { get; private set; }
        public IRepository<Garrofen.Models.Prices.PriceAddOn> PriceAddOn { get; private set; }
        public IRepository<Models.GarrofenMessage> GarrofenMessage { get; private set; }
        public IRepository<Models.GarrofenMessageThread> GarrofenMessageThread { get; private set; }
        public IRepository<Models.ConnectedOwner> ConnectedOwners { get; private set; }
        public IRepository<Garrofen.Models.CommisionAgreement> CommisionAgreement { get; private set; }
        public IRepository<Garrofen.Models.AccommodationCommisionAgreement> AccommodationCommisionAgreement { get; private set; }



        /// <summary>
        /// Async counterpart of Commit(): clientWins off and timestamps stamped.
        /// </summary>
        public async Task<int> CommitAsync()
        {
            return await CommitAsync(false);
        }

        /// <summary>
        /// Delegates to CommitAsync(), so it applies the same timestamp stamping and null-string
        /// filling.
        /// </summary>
        public Task<int> SaveChangesAsync()
        {
            return CommitAsync();
        }

        /// <summary>
        /// Follows the same steps as the synchronous commit, with stamping always on, but awaits
        /// the batch save and returns its result when it succeeds.
        /// </summary>
        public async Task<int> CommitAsync(bool clientWins)
        {
            // Detection and BeforeCommit run synchronously, including the getdate() query, before
            // the first await.
            _context.ChangeTracker.DetectChanges();
            BeforeCommit(false);
            bool resave;
            int resaveCount = 0;
            do
            {
                resave = false;
                try
                {
                    LicenseManager.AddLicense("<license-name>", "<license-key>");
                    // Returning from inside the try ends the loop on success; only a concurrency
                    // conflict continues it.
                    return await _context.BatchSaveChangesAsync();
                }
                catch (DbUpdateConcurrencyException updateConcurrencyException)
                {
                    // Same cap as the synchronous path: with clientWins true the third conflict
                    // rethrows, and with clientWins false the first one does.
                    if (clientWins == false || resaveCount == 2)
                    {
                        throw;
                    }
                    resave = true;
                    resaveCount++;
                    foreach (var entry in updateConcurrencyException.Entries)
                    {
                        entry.OriginalValues.SetValues(entry.GetDatabaseValues());
                    }
                }
            }
            while (resave && resaveCount <= 3);
            return 0;
        }
        /// <summary>
        /// Opens a transaction on the shared context's connection, RepeatableRead by default; the
        /// caller owns the returned transaction and must commit or dispose it, and saves made while
        /// it is open go through it.
        /// </summary>
        public System.Data.Entity.DbContextTransaction BeginTransaction(IsolationLevel isolationLevel = IsolationLevel.RepeatableRead)
        {
            return _context.Database.BeginTransaction(isolationLevel);
        }
        public void LockTable<T>(IRepository<T> table) where T : class
        {
        }

        /// <summary>
        /// Execute sql command with results
        /// </summary>
        /// <param name="command">Sql command to execute. Use {0} onwards to parameterize the query</param>
        /// <param name="args">Parameters identified by {0} onwards</param>
        public T ExecuteScalar<T>(string command, params object[] args)
        {
            // Tries up to four times: retryPeriod counts failures from 0, the loop runs while it
            // is at most 3, and each failure waits 100 ms first.
            var delay = 100;
            var retryPeriod = 0;
            T result = default(T);
            while (retryPeriod <= 3)
            {
                try
                {
                    // {0}-style placeholders in the command become parameters from args; no row
                    // gives default(T), and any exception, including one for more than one row, is
                    // caught and retried.
                    result = _context.Database.SqlQuery<T>(command, args).SingleOrDefault();
                    break;
                }
                catch (Exception)
                {
                    System.Threading.Thread.Sleep(delay);
                    retryPeriod++;
                }
            }
            // After four failed attempts retryPeriod is 4, and the caller receives default(T) with
            // no exception, the same value as an empty result.
            if (retryPeriod > 3)
            {
                return default(T);
            }

            return result;
        }

        /// <summary>
        /// Execute sql command without results
        /// </summary>
        /// <param name="command">Sql command to execute. Use {0} onwards to parameterize the query</param>
        /// <param name="args">Parameters identified by {0} onwards</param>
        public void ExecuteNonQuery(string command, int commandTimeout = 30, params object[] args)
        {
            // Same four-attempt, 100 ms retry pattern as ExecuteScalar, but after the last failure
            // it returns silently.
            var delay = 100;
            var retryPeriod = 0;
            while (retryPeriod <= 3)
            {
                try
                {
                    // The timeout is set on the shared context and stays in effect for later
                    // queries and saves, replacing any value given to the constructor.
                    _context.Database.CommandTimeout = commandTimeout;
                    _context.Database.ExecuteSqlCommand(command, args);
                    break;
                }
                catch (Exception)
                {
                    System.Threading.Thread.Sleep(delay);
                    retryPeriod++;
                }
            }
        }


        #region IDisposable Support

        /// <summary>
        /// Guards against a second Dispose call disposing the context and repositories again.
        /// </summary>
        private bool disposedValue = false; // Voor detectie van overtollige aanroepen

        /// <summary>
        /// Disposes managed resources only when disposing is true; the context is released first
        /// and set to null, then each repository.
        /// </summary>
        protected virtual void Dispose(bool disposing)
        {
            if (!disposedValue)
            {
                if (disposing)
                {
                    if (_context != null)
                    {
                        _context.Dispose();
                        _context = null;
                    }
                    // Every repository is disposed after the context; these calls do not check for
                    // null, so they rely on the constructor having assigned every property.
                    GarrofenMessageThread.Dispose();
                    GarrofenMessage.Dispose();
                    PriceAddOn.Dispose();
                    PriceLayer.Dispose();
                    StayPeriod.Dispose();
                    PriceDefinition.Dispose();
                    Accommodatie.Dispose();
                    AccommodatieAfbeelding.Dispose();
                    AccommodatieBlokkering.Dispose();
                    AccommodatieChannelSetting.Dispose();
                    AccommodatieEigenaarRegel.Dispose();
                    AccommodatieKenmerk.Dispose();
                    AccommodatieKosten.Dispose();
                    AccommodatieLand.Dispose();
                    AccommodationRoom.Dispose();
                    AccommodationRoomFeature.Dispose();
                    Account.Dispose();
                    Actie.Dispose();
                    ActieAccommodatie.Dispose();
                    ActieOmschrijving.Dispose();
                    ActiePrijs.Dispose();
                    ActieStaffel.Dispose();
                    Alert.Dispose();
                    Analyse.Dispose();
                    Arrangement.Dispose();
                    ArrangementAccommodaties.Dispose();
                    ArrangementAfbeelding.Dispose();
                    ArrangementKosten.Dispose();
                    ArrangementLand.Dispose();
                    Audit.Dispose();
                    Betaalwijze.Dispose();
                    Betaling.Dispose();
                    Bijlage.Dispose();
                    Boekingstabel.Dispose();
                    BookingPrice.Dispose();
                    BtwPercentage.Dispose();
                    ChannelCorrection.Dispose();
                    ChannelReservationLog.Dispose();
                    EmailTemplate.Dispose();
                    ExtraKosten.Dispose();
                    ExtraKostenLand.Dispose();
                    ExtraKostenPrijs.Dispose();
                    FactuurNummer.Dispose();
                    Gebruiker.Dispose();
                    GeneratedDocument.Dispose();
                    Instelling.Dispose();
                    InstellingenOnline.Dispose();
                    Kenmerk.Dispose();
                    KenmerkOmschrijving.Dispose();
                    Klant.Dispose();
                    KortingJaar.Dispose();
                    Kortingperiode.Dispose();
                    Land.Dispose();
                    LandOmschrijving.Dispose();
                    LayoutBrief.Dispose();
                    LayoutBriefTaal.Dispose();
                    NuvoposReservering.Dispose();
                    OTA_Access.Dispose();
                    OTA_Access_ResStatus.Dispose();
                    OpenstaandeReserveringen.Dispose();
                    Park.Dispose();
                    ParkAfbeelding.Dispose();
                    ParkKenmerk.Dispose();
                    ParkLand.Dispose();
                    Prijs.Dispose();
                    PrijsPeriode.Dispose();
                    Rateplan.Dispose();
                    RateplanAccommodation.Dispose();
                    RateplanChannelSetting.Dispose();
                    RateplanClosed.Dispose();
                    RateplanCosts.Dispose();
                    RateplanLand.Dispose();
                    RateplanPrice.Dispose();
                    Recht.Dispose();
                    Reservering.Dispose();
                    ReserveringGroep.Dispose();
                    ReserveringGroepOmschrijving.Dispose();
                    ReserveringLayout.Dispose();
                    ReserveringLayoutTaal.Dispose();
                    ReserveringNummer.Dispose();
                    ReserveringPaymentStatus.Dispose();
                    ReserveringPaymentStatusTerminal.Dispose();
                    ReserveringRegel.Dispose();
                    InformationalReservationLines.Dispose();
                    ReserveringRegelActie.Dispose();
                    ReserveringReiziger.Dispose();
                    ReserveringenGroupedView.Dispose();
                    ReserveringenMetAlleenAanbetaling.Dispose();
                    ReserveringenView.Dispose();
                    Review.Dispose();
                    ReviewAccommodation.Dispose();
                    ReviewQuestion.Dispose();
                    ReviewQuestionResult.Dispose();
                    ReviewResult.Dispose();
                    SleepPlaces.Dispose();
                    SyncTable.Dispose();
                    Taak.Dispose();
                    TaakDefinitie.Dispose();
                    Taal.Dispose();
                    Touroperator.Dispose();
                    TouroperatorCosts.Dispose();
                    TouroperatorActions.Dispose();
                    UpdateChannels.Dispose();
                    UsedPricePart.Dispose();
                    Vakantie.Dispose();
                    PrintField.Dispose();
                    KlantView.Dispose();
                    ConnectedOwners.Dispose();
                    CommisionAgreement.Dispose();
                    AccommodationCommisionAgreement.Dispose();
                }
                // Set even when disposing is false, so a later Dispose(true) does nothing.
                disposedValue = true;
            }
        }

        // Deze code wordt toegevoegd om het patroon Verwijderbaar correct te implementeren.
        public void Dispose()
        {
            // Verander deze code niet. Plaats Cleanup-code in Dispose(bool disposing) hierboven.
            Dispose(true);
        }
        #endregion

        /// <summary>
        /// Turns off automatic change detection and EF validation on save to speed up large
        /// batches. The commit methods and Cancel still call DetectChanges themselves. NeedsSave
        /// and ChangeTracker queries no longer see property edits until DetectChanges is called.
        /// </summary>
        public void SetForBulkOperations()
        {
            _context.Configuration.AutoDetectChangesEnabled = false;
            _context.Configuration.ValidateOnSaveEnabled = false;
        }

        /// <summary>
        /// Content moved out of the database goes to blob storage.
        /// </summary>
        public StorageType StorageType => StorageType.BlobStorage;

        /// <summary>
        /// Public so that callers who switched off automatic detection can bring the change tracker
        /// up to date, for instance before NeedsSave.
        /// </summary>
        public void DetectChanges()
        {
            _context.ChangeTracker.DetectChanges();
        }
    }
}

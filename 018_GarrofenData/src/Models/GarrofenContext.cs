/*
 * Defines the Entity Framework 6 context through which the data layer reaches its SQL Server
 * tables. It exposes a DbSet for each entity type that is queried directly, and OnModelCreating
 * registers a fluent map class for most entity types, including many that have no DbSet. The
 * constructor turns off database initialization and attaches OnStateChange to the connection, so
 * ARITHABORT is set on each time the connection goes from Closed to Open. Model building drops
 * non-public properties from every type and removes table-name pluralizing before the maps are
 * added. EF builds this model once per context type and reuses it.
 */
using Garrofen.Data.Models.Mapping;
using System.Collections.Generic;
using System.Data.Common;

namespace Garrofen.Data.Models
{
    /// <summary>
    /// Each instance gets its own connection built from the string it is given. The initializer
    /// setting and the built model are static to the context type, so all instances share them.
    /// </summary>
    public class GarrofenContext : System.Data.Entity.DbContext
    {
        /// <summary>
        /// Convention callback that modelBuilder.Types() runs for every CLR type in the model. The
        /// flags are Instance | NonPublic | DeclaredOnly, so it drops private, protected and
        /// internal instance properties that are declared on that exact type. Public properties,
        /// static properties and properties inherited from a base class are not touched here. A
        /// type with no such properties is left as it is.
        /// </summary>
        private void IgnorePrivateProperties(System.Data.Entity.ModelConfiguration.Configuration.ConventionTypeConfiguration c)
        {
            // c.ClrType is the type being configured. Each property found is ignored on its own,
            // so it becomes neither a column nor a navigation property.
            foreach (var p in c.ClrType.GetProperties(System.Reflection.BindingFlags.Instance | System.Reflection.BindingFlags.NonPublic | System.Reflection.BindingFlags.DeclaredOnly))
                c.Ignore(p);
        }

        /// <summary>
        /// Handles StateChange for the connection that the constructor hooks. The handler is
        /// static, so it holds no reference to any context and reaches the connection only through
        /// sender. If sender is not a DbConnection, the cast throws.
        /// </summary>
        protected static void OnStateChange(object sender, System.Data.StateChangeEventArgs args)
        {
            // Only the Closed to Open transition runs the command, because that is when the
            // connection has just been opened and the session setting must be applied before EF
            // sends anything. Open to Closed and every other transition are skipped. EF opens and
            // closes its connection around each query or SaveChanges unless the caller keeps it
            // open, so this can run many times over the life of one context.
            if (args.OriginalState == System.Data.ConnectionState.Closed && args.CurrentState == System.Data.ConnectionState.Open)
            {
                // The command is created on the connection that raised the event, so the SET
                // applies to that connection's session. The using block disposes only the command,
                // not the connection.
                using (DbCommand cmd = ((DbConnection)sender).CreateCommand())
                {
                    cmd.CommandType = System.Data.CommandType.Text;
                    // With ARITHABORT ON, SQL Server ends a query with an error on arithmetic
                    // overflow or divide-by-zero. As a SET option it stays in force for the rest
                    // of the session.
                    cmd.CommandText = "SET ARITHABORT ON;";
                    // Runs synchronously while the connection is being opened, which adds one
                    // round trip to every open. Any exception thrown here escapes the handler into
                    // the code that opened the connection.
                    cmd.ExecuteNonQuery();
                }
            }
        }

        /// <summary>
        /// The string goes unchanged to the DbContext base constructor. That constructor also
        /// accepts a connection-string name in the form name=..., and the context creates and owns
        /// the resulting connection.
        /// </summary>
        public GarrofenContext(string connectionString)
            : base(connectionString)
        {
            // Passing null turns off database initialization for this context type, so EF never
            // creates, drops or checks the schema, and the database must already match the maps.
            // The setting is static for the AppDomain. Repeating it in every constructor is
            // harmless, and it still runs before the first query triggers initialization.
            System.Data.Entity.Database.SetInitializer<GarrofenContext>(null);
            // Reading Database.Connection creates the connection object without opening it, so the
            // handler is attached before EF's first Open. Each new context subscribes once, to its
            // own connection.
            this.Database.Connection.StateChange += OnStateChange;
        }

        /// <summary>
        /// Each DbSet exposes one entity type for LINQ queries and for Add or Remove. The table
        /// name does not come from the property name. It comes from the map class or, with
        /// pluralizing removed, from the class name.
        /// </summary>
        public System.Data.Entity.DbSet<PrintField> PrintField { get; set; }
        public System.Data.Entity.DbSet<TaakDefinitie> Taakdefinities { get; set; }
        public System.Data.Entity.DbSet<GeneratedDocument> GeneratedDocument { get; set; }
        public System.Data.Entity.DbSet<Taak> Taak { get; set; }
        public System.Data.Entity.DbSet<Account> Account { get; set; }
        public System.Data.Entity.DbSet<Park> Park { get; set; }
        public System.Data.Entity.DbSet<OTA_Access> OTA_Access { get; set; }
        public System.Data.Entity.DbSet<OTA_Access_ResStatus> OTA_Access_ResStatus { get; set; }
        public System.Data.Entity.DbSet<Arrangement> Arrangements { get; set; }
        public System.Data.Entity.DbSet<Accommodatie> Accommodaties { get; set; }
        public System.Data.Entity.DbSet<AccommodatieAfbeelding> AccommodatieAfbeeldings { get; set; }
        /// <summary>
        /// No map is registered for AccommodatieChannelSetting in OnModelCreating. Its key, columns
        /// and table name therefore come only from EF conventions and any attributes on the class.
        /// With pluralizing off, the table name defaults to the class name.
        /// </summary>
        public System.Data.Entity.DbSet<AccommodatieChannelSetting> AccommodatieChannelSetting { get; set; }
        public System.Data.Entity.DbSet<AccommodatieKenmerk> AccommodatieKenmerks { get; set; }
        public System.Data.Entity.DbSet<AccommodatieKosten> AccommodatieKostens { get; set; }
        public System.Data.Entity.DbSet<AccommodatieLand> AccommodatieLands { get; set; }
        public System.Data.Entity.DbSet<Actie> Acties { get; set; }
        /// <summary>
        /// Fully qualified so that this Alert comes from Garrofen.Models and not any similarly
        /// named type in the imported namespaces. Its map is registered under the same qualified
        /// name below.
        /// </summary>
        public System.Data.Entity.DbSet<Garrofen.Models.Alert> Alerts { get; set; }
        public System.Data.Entity.DbSet<ActieAccommodatie> ActieAccommodaties { get; set; }
        public System.Data.Entity.DbSet<ActiePrijs> ActiePrijzen { get; set; }
        public System.Data.Entity.DbSet<ActieOmschrijving> ActieOmschrijvings { get; set; }
        public System.Data.Entity.DbSet<Analyse> Analyses { get; set; }
        public System.Data.Entity.DbSet<Audit> Audits { get; set; }
        public System.Data.Entity.DbSet<Betaling> Betalings { get; set; }
        public System.Data.Entity.DbSet<Boekingstabel> Boekingstabels { get; set; }
        public System.Data.Entity.DbSet<BookingPrice> BookingPrice { get; set; }
        public System.Data.Entity.DbSet<BtwPercentage> BtwPercentages { get; set; }
        public System.Data.Entity.DbSet<EmailTemplate> EmailTemplates { get; set; }
        public System.Data.Entity.DbSet<ExtraKosten> ExtraKostens { get; set; }
        public System.Data.Entity.DbSet<ExtraKostenLand> ExtraKostenLands { get; set; }
        public System.Data.Entity.DbSet<ExtraKostenPrijs> ExtraKostenPrijs { get; set; }
        public System.Data.Entity.DbSet<Gebruiker> Gebruikers { get; set; }
        public System.Data.Entity.DbSet<ChannelCorrection> ChannelCorrection { get; set; }
        public System.Data.Entity.DbSet<Instelling> Instellings { get; set; }
        public System.Data.Entity.DbSet<InstellingenOnline> InstellingenOnlines { get; set; }
        public System.Data.Entity.DbSet<Kenmerk> Kenmerks { get; set; }
        public System.Data.Entity.DbSet<KenmerkOmschrijving> KenmerkOmschrijvings { get; set; }
        public System.Data.Entity.DbSet<Klant> Klants { get; set; }
        /// <summary>
        /// global:: resolves these types from the global namespace rather than
        /// Garrofen.Data.Models, so a type with the same name under this namespace cannot take
        /// their place.
        /// </summary>
        public System.Data.Entity.DbSet<global::Review> Review { get; set; }
        /// <summary>
        /// None of the six Review types has a map registered below. Like
        /// AccommodatieChannelSetting, they are mapped by convention, so each needs a key that EF
        /// can find by name or attribute, or the model fails to build.
        /// </summary>
        public System.Data.Entity.DbSet<global::ReviewAccommodation> ReviewAccommodation { get; set; }
        public System.Data.Entity.DbSet<global::ReviewQuestion> ReviewQuestion { get; set; }
        public System.Data.Entity.DbSet<global::ReviewQuestionLanguage> ReviewQuestionLanguage { get; set; }
        public System.Data.Entity.DbSet<global::ReviewQuestionResult> ReviewQuestionResult { get; set; }
        public System.Data.Entity.DbSet<global::ReviewResult> ReviewResult { get; set; }
        public System.Data.Entity.DbSet<KortingJaar> KortingJaars { get; set; }
        public System.Data.Entity.DbSet<Kortingperiode> Kortingperiodes { get; set; }
        public System.Data.Entity.DbSet<Land> Lands { get; set; }
        public System.Data.Entity.DbSet<LandOmschrijving> LandOmschrijvings { get; set; }
        public System.Data.Entity.DbSet<ReserveringLayout> ReserveringLayouts { get; set; }
        public System.Data.Entity.DbSet<LayoutBrief> LayoutBrieven { get; set; }
        public System.Data.Entity.DbSet<Prijs> Prijs { get; set; }
        public System.Data.Entity.DbSet<PrijsOmschrijving> PrijsOmschrijvings { get; set; }
        public System.Data.Entity.DbSet<Recht> Rechts { get; set; }
        public System.Data.Entity.DbSet<Reservering> Reserverings { get; set; }
        public System.Data.Entity.DbSet<ReserveringGroep> ReserveringGroeps { get; set; }
        public System.Data.Entity.DbSet<ReserveringGroepOmschrijving> ReserveringGroepOmschrijvingen { get; set; }
        public System.Data.Entity.DbSet<ReserveringRegel> ReserveringRegels { get; set; }
        public System.Data.Entity.DbSet<ReserveringReiziger> ReserveringReizigers { get; set; }
        public System.Data.Entity.DbSet<SyncTable> SyncTables { get; set; }
        public System.Data.Entity.DbSet<Taal> Taals { get; set; }
        public System.Data.Entity.DbSet<OpenstaandeReserveringen> OpenstaandeReserveringens { get; set; }
        public System.Data.Entity.DbSet<ReserveringenMetAlleenAanbetaling> ReserveringenMetAlleenAanbetalings { get; set; }
        public System.Data.Entity.DbSet<ReserveringenView> ReserveringenViews { get; set; }
        public System.Data.Entity.DbSet<Vakantie> Vakanties { get; set; }
        public System.Data.Entity.DbSet<Touroperator> Touroperators { get; set; }
        public System.Data.Entity.DbSet<Betaalwijze> Betaalwijze { get; set; }
        public System.Data.Entity.DbSet<Bijlage> Bijlage { get; set; }
        public System.Data.Entity.DbSet<NuvoposReservering> NuvoposReservering { get; set; }
        /// <summary>
        /// These two DbSets use the full Garrofen.Models names. The matching registrations in
        /// OnModelCreating use the same full names, so each DbSet and its map refer to one CLR
        /// type.
        /// </summary>
        public System.Data.Entity.DbSet<Garrofen.Models.FactuurNummer> FactuurNummer { get; set; }
        public System.Data.Entity.DbSet<Garrofen.Models.ReserveringNummer> ReserveringNummer { get; set; }
        public System.Data.Entity.DbSet<UpdateChannels> UpdateChannels { get; set; }
        public System.Data.Entity.DbSet<ChannelReservationLog> ChannelReservationLog { get; set; }

        /// <summary>
        /// EF calls this once per context type, when the model is first needed, and caches the
        /// result. Everything set here therefore applies to every GarrofenContext in the AppDomain.
        /// Settings made in the map classes take precedence over the conventions configured at the
        /// top.
        /// </summary>
        protected override void OnModelCreating(System.Data.Entity.DbModelBuilder modelBuilder)
        {
            // Configure to skip loading private properties
            modelBuilder.Types()
            .Configure(IgnorePrivateProperties);

            // Configure Code First to ignore PluralizingTableName convention 
            // If you keep this convention then the generated tables will have pluralized names. 
            modelBuilder.Conventions.Remove<System.Data.Entity.ModelConfiguration.Conventions.PluralizingTableNameConvention>();


            // Each line registers one map class for one entity type. The cast names the entity
            // type, which picks the generic Add overload for EntityTypeConfiguration of that type.
            // To add an entity, register its map here in the same form, and add a DbSet above if
            // it should be queried directly.
            modelBuilder.Configurations.Add((System.Data.Entity.ModelConfiguration.EntityTypeConfiguration<PrintField>)new PrintFieldMap());
            modelBuilder.Configurations.Add((System.Data.Entity.ModelConfiguration.EntityTypeConfiguration<TaakDefinitie>)new TaakDefinitieMap());
            modelBuilder.Configurations.Add((System.Data.Entity.ModelConfiguration.EntityTypeConfiguration<Taak>)new TaakMap());
            modelBuilder.Configurations.Add((System.Data.Entity.ModelConfiguration.EntityTypeConfiguration<Account>)new AccountMap());
            modelBuilder.Configurations.Add((System.Data.Entity.ModelConfiguration.EntityTypeConfiguration<Park>)new ParkMap());
            modelBuilder.Configurations.Add((System.Data.Entity.ModelConfiguration.EntityTypeConfiguration<GeneratedDocument>)new GeneratedDocumentMap());
            modelBuilder.Configurations.Add((System.Data.Entity.ModelConfiguration.EntityTypeConfiguration<ChannelCorrection>)new ChannelCorrectionMap());
            modelBuilder.Configurations.Add((System.Data.Entity.ModelConfiguration.EntityTypeConfiguration<OTA_Access>)new OTA_AccessMap());
            modelBuilder.Configurations.Add((System.Data.Entity.ModelConfiguration.EntityTypeConfiguration<OTA_Access_ResStatus>)new OTA_Access_ResStatusMap());
            modelBuilder.Configurations.Add((System.Data.Entity.ModelConfiguration.EntityTypeConfiguration<Arrangement>)new ArrangementMap());
            // ArrangementAccommodaties, ArrangementAfbeelding, ArrangementExtraKosten and
            // ArrangementLand have maps but no DbSet. Registering the map is enough to bring a
            // type into the model, and code can reach it with Set<T>().
            modelBuilder.Configurations.Add((System.Data.Entity.ModelConfiguration.EntityTypeConfiguration<ArrangementAccommodaties>)new ArrangementAccommodatyMap());
            modelBuilder.Configurations.Add((System.Data.Entity.ModelConfiguration.EntityTypeConfiguration<ArrangementAfbeelding>)new ArrangementAfbeeldingMap());
            modelBuilder.Configurations.Add((System.Data.Entity.ModelConfiguration.EntityTypeConfiguration<ArrangementExtraKosten>)new ArrangementExtraKostenMap());
            modelBuilder.Configurations.Add((System.Data.Entity.ModelConfiguration.EntityTypeConfiguration<ArrangementLand>)new ArrangementLandMap());
            modelBuilder.Configurations.Add((System.Data.Entity.ModelConfiguration.EntityTypeConfiguration<Accommodatie>)new AccommodatieMap());
            modelBuilder.Configurations.Add((System.Data.Entity.ModelConfiguration.EntityTypeConfiguration<AccommodatieAfbeelding>)new AccommodatieAfbeeldingMap());
            // SleepPlace, AccommodatieEigenaarRegel, AccommodatieBlokkering and the
            // AccommodationRoom types are also registered without a DbSet.
            modelBuilder.Configurations.Add((System.Data.Entity.ModelConfiguration.EntityTypeConfiguration<SleepPlace>)new SleepPlaceMap());
            modelBuilder.Configurations.Add((System.Data.Entity.ModelConfiguration.EntityTypeConfiguration<AccommodatieKenmerk>)new AccommodatieKenmerkMap());
            modelBuilder.Configurations.Add((System.Data.Entity.ModelConfiguration.EntityTypeConfiguration<AccommodatieKosten>)new AccommodatieKostenMap());
            modelBuilder.Configurations.Add((System.Data.Entity.ModelConfiguration.EntityTypeConfiguration<AccommodatieEigenaarRegel>)new AccommodatieEigenaarRegelMap());
            modelBuilder.Configurations.Add((System.Data.Entity.ModelConfiguration.EntityTypeConfiguration<AccommodatieLand>)new AccommodatieLandMap());
            modelBuilder.Configurations.Add((System.Data.Entity.ModelConfiguration.EntityTypeConfiguration<AccommodatieBlokkering>)new AccommodatieBlokkeringMap());
            modelBuilder.Configurations.Add((System.Data.Entity.ModelConfiguration.EntityTypeConfiguration<AccommodationRoom>)new AccommodationRoomMap());
            modelBuilder.Configurations.Add((System.Data.Entity.ModelConfiguration.EntityTypeConfiguration<Garrofen.Models.AccommodationCommisionAgreement>)new AccommodationCommisionAgreementMap());
            modelBuilder.Configurations.Add((System.Data.Entity.ModelConfiguration.EntityTypeConfiguration<AccommodationRoomFeature>)new AccommodationRoomFeatureMap());
            modelBuilder.Configurations.Add((System.Data.Entity.ModelConfiguration.EntityTypeConfiguration<Actie>)new ActieMap());
            modelBuilder.Configurations.Add((System.Data.Entity.ModelConfiguration.EntityTypeConfiguration<Garrofen.Models.Alert>)new AlertMap());
            modelBuilder.Configurations.Add((System.Data.Entity.ModelConfiguration.EntityTypeConfiguration<ActieAccommodatie>)new ActieAccommodatieMap());
            modelBuilder.Configurations.Add((System.Data.Entity.ModelConfiguration.EntityTypeConfiguration<ActieOmschrijving>)new ActieOmschrijvingMap());
            modelBuilder.Configurations.Add((System.Data.Entity.ModelConfiguration.EntityTypeConfiguration<Analyse>)new AnalyseMap());
            modelBuilder.Configurations.Add((System.Data.Entity.ModelConfiguration.EntityTypeConfiguration<Audit>)new AuditMap());
            modelBuilder.Configurations.Add((System.Data.Entity.ModelConfiguration.EntityTypeConfiguration<Betaling>)new BetalingMap());
            modelBuilder.Configurations.Add((System.Data.Entity.ModelConfiguration.EntityTypeConfiguration<Boekingstabel>)new BoekingstabelMap());
            modelBuilder.Configurations.Add((System.Data.Entity.ModelConfiguration.EntityTypeConfiguration<BookingPrice>)new BookingPriceMap());
            modelBuilder.Configurations.Add((System.Data.Entity.ModelConfiguration.EntityTypeConfiguration<BtwPercentage>)new BtwPercentageMap());
            modelBuilder.Configurations.Add((System.Data.Entity.ModelConfiguration.EntityTypeConfiguration<EmailTemplate>)new EmailTemplateMap());
            modelBuilder.Configurations.Add((System.Data.Entity.ModelConfiguration.EntityTypeConfiguration<ExtraKosten>)new ExtraKostenMap());
            modelBuilder.Configurations.Add((System.Data.Entity.ModelConfiguration.EntityTypeConfiguration<ExtraKostenLand>)new ExtraKostenLandMap());
            // The cast's type argument, not the map's name, ties ExtraKostenPrijMap to
            // ExtraKostenPrijs.
            modelBuilder.Configurations.Add((System.Data.Entity.ModelConfiguration.EntityTypeConfiguration<ExtraKostenPrijs>)new ExtraKostenPrijMap());
            modelBuilder.Configurations.Add((System.Data.Entity.ModelConfiguration.EntityTypeConfiguration<Gebruiker>)new GebruikerMap());
            modelBuilder.Configurations.Add((System.Data.Entity.ModelConfiguration.EntityTypeConfiguration<Instelling>)new InstellingMap());
            modelBuilder.Configurations.Add((System.Data.Entity.ModelConfiguration.EntityTypeConfiguration<InstellingenOnline>)new InstellingenOnlineMap());
            modelBuilder.Configurations.Add((System.Data.Entity.ModelConfiguration.EntityTypeConfiguration<Kenmerk>)new KenmerkMap());
            modelBuilder.Configurations.Add((System.Data.Entity.ModelConfiguration.EntityTypeConfiguration<KenmerkOmschrijving>)new KenmerkOmschrijvingMap());
            modelBuilder.Configurations.Add((System.Data.Entity.ModelConfiguration.EntityTypeConfiguration<Klant>)new KlantMap());
            modelBuilder.Configurations.Add((System.Data.Entity.ModelConfiguration.EntityTypeConfiguration<KortingJaar>)new KortingJaarMap());
            modelBuilder.Configurations.Add((System.Data.Entity.ModelConfiguration.EntityTypeConfiguration<Kortingperiode>)new KortingperiodeMap());
            modelBuilder.Configurations.Add((System.Data.Entity.ModelConfiguration.EntityTypeConfiguration<Land>)new LandMap());
            modelBuilder.Configurations.Add((System.Data.Entity.ModelConfiguration.EntityTypeConfiguration<LandOmschrijving>)new LandOmschrijvingMap());
            modelBuilder.Configurations.Add((System.Data.Entity.ModelConfiguration.EntityTypeConfiguration<ReserveringLayout>)new ReserveringLayoutMap());
            modelBuilder.Configurations.Add((System.Data.Entity.ModelConfiguration.EntityTypeConfiguration<LayoutBrief>)new LayoutBriefMap());
            modelBuilder.Configurations.Add((System.Data.Entity.ModelConfiguration.EntityTypeConfiguration<Prijs>)new PrijMap());
            modelBuilder.Configurations.Add((System.Data.Entity.ModelConfiguration.EntityTypeConfiguration<PrijsOmschrijving>)new PrijsOmschrijvingMap());
            // PrijsPeriode has no DbSet, unlike Prijs and PrijsOmschrijving around it.
            modelBuilder.Configurations.Add((System.Data.Entity.ModelConfiguration.EntityTypeConfiguration<PrijsPeriode>)new PrijsPeriodeMap());
            modelBuilder.Configurations.Add((System.Data.Entity.ModelConfiguration.EntityTypeConfiguration<Recht>)new RechtMap());
            modelBuilder.Configurations.Add((System.Data.Entity.ModelConfiguration.EntityTypeConfiguration<Reservering>)new ReserveringMap());
            modelBuilder.Configurations.Add((System.Data.Entity.ModelConfiguration.EntityTypeConfiguration<ReserveringGroep>)new ReserveringGroepMap());
            modelBuilder.Configurations.Add((System.Data.Entity.ModelConfiguration.EntityTypeConfiguration<ReserveringRegel>)new ReserveringRegelMap());
            // InformationalReservationLine and the two ReserveringPaymentStatus types are in the
            // model only through these registrations.
            modelBuilder.Configurations.Add((System.Data.Entity.ModelConfiguration.EntityTypeConfiguration<InformationalReservationLine>)new InformationalReservationLineMap());
            modelBuilder.Configurations.Add((System.Data.Entity.ModelConfiguration.EntityTypeConfiguration<ReserveringPaymentStatus>)new ReserveringPaymentStatusMap());
            modelBuilder.Configurations.Add((System.Data.Entity.ModelConfiguration.EntityTypeConfiguration<ReserveringPaymentStatusTerminal>)new ReserveringPaymentStatusTerminalMap());
            modelBuilder.Configurations.Add((System.Data.Entity.ModelConfiguration.EntityTypeConfiguration<ReserveringReiziger>)new ReserveringReizigerMap());
            modelBuilder.Configurations.Add((System.Data.Entity.ModelConfiguration.EntityTypeConfiguration<SyncTable>)new SyncTableMap());
            modelBuilder.Configurations.Add((System.Data.Entity.ModelConfiguration.EntityTypeConfiguration<Taal>)new TaalMap());
            modelBuilder.Configurations.Add((System.Data.Entity.ModelConfiguration.EntityTypeConfiguration<OpenstaandeReserveringen>)new OpenstaandeReserveringenMap());
            modelBuilder.Configurations.Add((System.Data.Entity.ModelConfiguration.EntityTypeConfiguration<ReserveringenMetAlleenAanbetaling>)new ReserveringenMetAlleenAanbetalingMap());
            modelBuilder.Configurations.Add((System.Data.Entity.ModelConfiguration.EntityTypeConfiguration<ReserveringenView>)new ReserveringenViewMap());
            // KlantView and ReserveringenGroupedView have maps but no DbSet, unlike
            // ReserveringenView on the line before them.
            modelBuilder.Configurations.Add((System.Data.Entity.ModelConfiguration.EntityTypeConfiguration<Garrofen.Models.KlantView>)new KlantViewMap());
            modelBuilder.Configurations.Add((System.Data.Entity.ModelConfiguration.EntityTypeConfiguration<ReserveringenGroupedView>)new ReserveringenGroupedViewMap());
            modelBuilder.Configurations.Add((System.Data.Entity.ModelConfiguration.EntityTypeConfiguration<Vakantie>)new VakantieMap());
            modelBuilder.Configurations.Add((System.Data.Entity.ModelConfiguration.EntityTypeConfiguration<Touroperator>)new TouroperatorMap());
            modelBuilder.Configurations.Add((System.Data.Entity.ModelConfiguration.EntityTypeConfiguration<TouroperatorCosts>)new TouroperatorCostsMap());
            modelBuilder.Configurations.Add((System.Data.Entity.ModelConfiguration.EntityTypeConfiguration<TouroperatorAction>)new TouroperatorActionMap());
            modelBuilder.Configurations.Add((System.Data.Entity.ModelConfiguration.EntityTypeConfiguration<Betaalwijze>)new BetaalwijzeMap());
            modelBuilder.Configurations.Add((System.Data.Entity.ModelConfiguration.EntityTypeConfiguration<Bijlage>)new BijlageMap());
            modelBuilder.Configurations.Add((System.Data.Entity.ModelConfiguration.EntityTypeConfiguration<ReserveringGroepOmschrijving>)new ReserveringGroepOmschrijvingMap());
            modelBuilder.Configurations.Add((System.Data.Entity.ModelConfiguration.EntityTypeConfiguration<NuvoposReservering>)new NuvoposReserveringMap());
            // These registrations use the same Garrofen.Models names as the ReserveringNummer and
            // FactuurNummer DbSets, so each map configures the type its set exposes.
            modelBuilder.Configurations.Add((System.Data.Entity.ModelConfiguration.EntityTypeConfiguration<Garrofen.Models.ReserveringNummer>)new ReserveringNummerMap());
            modelBuilder.Configurations.Add((System.Data.Entity.ModelConfiguration.EntityTypeConfiguration<Garrofen.Models.FactuurNummer>)new FactuurNummerMap());
            modelBuilder.Configurations.Add((System.Data.Entity.ModelConfiguration.EntityTypeConfiguration<ActiePrijs>)new ActiePrijsMap());
            modelBuilder.Configurations.Add((System.Data.Entity.ModelConfiguration.EntityTypeConfiguration<TouroperatorPrijs>)new TouroperatorPrijsMap());
            modelBuilder.Configurations.Add((System.Data.Entity.ModelConfiguration.EntityTypeConfiguration<TouroperatorVoorraad>)new TouroperatorVoorraadMap());
            modelBuilder.Configurations.Add((System.Data.Entity.ModelConfiguration.EntityTypeConfiguration<ActieStaffel>)new ActieStaffelMap());
            modelBuilder.Configurations.Add((System.Data.Entity.ModelConfiguration.EntityTypeConfiguration<Rateplan>)new RateplanMap());
            // RateplanClosed is configured by RateplanAllotmentMap. To find this type's mapping,
            // search by the cast's type argument rather than by the map's name.
            modelBuilder.Configurations.Add((System.Data.Entity.ModelConfiguration.EntityTypeConfiguration<RateplanClosed>)new RateplanAllotmentMap());
            modelBuilder.Configurations.Add((System.Data.Entity.ModelConfiguration.EntityTypeConfiguration<RateplanCosts>)new RateplanCostsMap());
            modelBuilder.Configurations.Add((System.Data.Entity.ModelConfiguration.EntityTypeConfiguration<RateplanPrice>)new RateplanPriceMap());
            modelBuilder.Configurations.Add((System.Data.Entity.ModelConfiguration.EntityTypeConfiguration<RateplanAccommodation>)new RateplanAccommodationMap());
            modelBuilder.Configurations.Add((System.Data.Entity.ModelConfiguration.EntityTypeConfiguration<RateplanLand>)new RateplanLandMap());
            modelBuilder.Configurations.Add((System.Data.Entity.ModelConfiguration.EntityTypeConfiguration<UpdateChannels>)new UpdateChannelsMap());
            modelBuilder.Configurations.Add((System.Data.Entity.ModelConfiguration.EntityTypeConfiguration<ChannelReservationLog>)new ChannelReservationLogMap());
            // The Garrofen.Models.Prices types registered from here through StayPeriod have no
            // DbSet, so code reaches them with Set<T>().
            modelBuilder.Configurations.Add((System.Data.Entity.ModelConfiguration.EntityTypeConfiguration<Garrofen.Models.Prices.PriceAddOn>)new PriceAddOnMap());
            modelBuilder.Configurations.Add((System.Data.Entity.ModelConfiguration.EntityTypeConfiguration<Garrofen.Models.Prices.PriceDefinitionAddOn>)new PriceDefinitionAddOnMap());
            modelBuilder.Configurations.Add((System.Data.Entity.ModelConfiguration.EntityTypeConfiguration<Garrofen.Models.Prices.PriceDefinition>)new PriceDefinitionMap());
            modelBuilder.Configurations.Add((System.Data.Entity.ModelConfiguration.EntityTypeConfiguration<Garrofen.Models.Prices.PriceForAddOn>)new PriceForAddOnMap());
            modelBuilder.Configurations.Add((System.Data.Entity.ModelConfiguration.EntityTypeConfiguration<Garrofen.Models.Prices.PriceFor>)new PriceForMap());
            modelBuilder.Configurations.Add((System.Data.Entity.ModelConfiguration.EntityTypeConfiguration<Garrofen.Models.Prices.PriceForStayPeriodAddOn>)new PriceForStayPeriodAddOnMap());
            modelBuilder.Configurations.Add((System.Data.Entity.ModelConfiguration.EntityTypeConfiguration<Garrofen.Models.Prices.PriceForStayPeriod>)new PriceForStayPeriodMap());
            modelBuilder.Configurations.Add((System.Data.Entity.ModelConfiguration.EntityTypeConfiguration<Garrofen.Models.Prices.PriceLayer>)new PriceLayerMap());
            modelBuilder.Configurations.Add((System.Data.Entity.ModelConfiguration.EntityTypeConfiguration<Garrofen.Models.Prices.PricePeriod>)new PricePeriodMap());
            modelBuilder.Configurations.Add((System.Data.Entity.ModelConfiguration.EntityTypeConfiguration<Garrofen.Models.Prices.PriceRestriction>)new PriceRestrictionMap());
            modelBuilder.Configurations.Add((System.Data.Entity.ModelConfiguration.EntityTypeConfiguration<Garrofen.Models.Prices.PriceValue>)new PriceValueMap());
            modelBuilder.Configurations.Add((System.Data.Entity.ModelConfiguration.EntityTypeConfiguration<Garrofen.Models.Prices.StayPeriod>)new StayPeriodMap());
            modelBuilder.Configurations.Add((System.Data.Entity.ModelConfiguration.EntityTypeConfiguration<ConnectedOwner>)new ConnectedOwnerMap());
            // Last registration. EF caches the built model per AppDomain, so a map added after
            // this line takes effect only in a process that builds the model afresh.
            modelBuilder.Configurations.Add((System.Data.Entity.ModelConfiguration.EntityTypeConfiguration<Garrofen.Models.CommisionAgreement>)new CommisionAgreementMap());
        }
    }
}

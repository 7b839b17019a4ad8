/*
 * Maps the Instelling entity to the Instelling table with ID as its primary key. The constructor
 * sets length limits and required flags on many string properties and names every column
 * explicitly. It also defines two relationships from Instelling to one related entity type.
 * BtwPercentageAccommodaties is a required foreign key exposed through the BtwPercentage
 * navigation property. BtwPercentageEindafrekening is an optional foreign key exposed through
 * BtwPercentage1. Because both point at the same type, each is paired with its own inverse
 * collection, Instellings and Instellings1, so EF can tell the two links apart.
 */
using System.Data.Entity.ModelConfiguration;

namespace Garrofen.Data.Models.Mapping
{
    public class InstellingMap : EntityTypeConfiguration<Instelling>
    {
        public InstellingMap()
        {
            // Primary Key
            this.HasKey(t => t.ID);

            // Properties
            this.Property(t => t.Naam)
                .IsRequired()
                .HasMaxLength(50);

            // Adres and PostcodePlaats follow the same rule as Naam: they are required and limited
            // to 50 characters. A longer or null value fails validation on SaveChanges when EF
            // validation is on.
            this.Property(t => t.Adres)
                .IsRequired()
                .HasMaxLength(50);

            this.Property(t => t.PostcodePlaats)
                .IsRequired()
                .HasMaxLength(50);

            // Vrijveld1 through Vrijveld5 are each required and limited to 50 characters. Their
            // matching Vrijveld1Naam to Vrijveld5Naam properties get only column names further
            // down, so their size and nullability follow EF conventions for their types.
            this.Property(t => t.Vrijveld1)
                .IsRequired()
                .HasMaxLength(50);

            this.Property(t => t.Vrijveld2)
                .IsRequired()
                .HasMaxLength(50);

            this.Property(t => t.Vrijveld3)
                .IsRequired()
                .HasMaxLength(50);

            this.Property(t => t.Vrijveld4)
                .IsRequired()
                .HasMaxLength(50);

            this.Property(t => t.Vrijveld5)
                .IsRequired()
                .HasMaxLength(50);

            // The four Koppeling string properties all share the 255 character limit and the
            // required flag. KoppelingDBType is not among them; it gets only a column name below.
            this.Property(t => t.KoppelingGebruiker)
                .IsRequired()
                .HasMaxLength(255);

            this.Property(t => t.KoppelingWachtwoord)
                .IsRequired()
                .HasMaxLength(255);

            this.Property(t => t.KoppelingServer)
                .IsRequired()
                .HasMaxLength(255);

            this.Property(t => t.KoppelingAdministratie)
                .IsRequired()
                .HasMaxLength(255);

            // Algemenevoorwaarden is the one 255-character field in this group that may be null,
            // because it is not marked as required.
            this.Property(t => t.Algemenevoorwaarden)
                .HasMaxLength(255);

            // OnlinebetalenLogin and OnlinebetalenWachtwoord are required with a 50 character
            // limit. An Instelling row therefore needs non-null values for both, even when
            // OnlinebetalenActief is not set.
            this.Property(t => t.OnlinebetalenLogin)
                .IsRequired()
                .HasMaxLength(50);

            this.Property(t => t.OnlinebetalenWachtwoord)
                .IsRequired()
                .HasMaxLength(50);

            // BoekhoudDagboekVerkoop is capped at 50 characters but may be null.
            this.Property(t => t.BoekhoudDagboekVerkoop)
                .HasMaxLength(50);

            // CubilisEmail and CubilisPassword allow null and are capped at 255 characters.
            this.Property(t => t.CubilisEmail)
                .HasMaxLength(255);

            this.Property(t => t.CubilisPassword)
                .HasMaxLength(255);

            // Table & Column Mappings
            this.ToTable("Instelling");
            // Every column name below matches its property name exactly. Renaming a property
            // therefore means keeping the old string here, or the model will no longer match the
            // existing table.
            this.Property(t => t.ID).HasColumnName("ID");
            this.Property(t => t.Naam).HasColumnName("Naam");
            this.Property(t => t.Adres).HasColumnName("Adres");
            this.Property(t => t.PostcodePlaats).HasColumnName("PostcodePlaats");
            this.Property(t => t.Vrijveld1).HasColumnName("Vrijveld1");
            this.Property(t => t.Vrijveld2).HasColumnName("Vrijveld2");
            this.Property(t => t.Vrijveld3).HasColumnName("Vrijveld3");
            this.Property(t => t.Vrijveld4).HasColumnName("Vrijveld4");
            this.Property(t => t.Vrijveld5).HasColumnName("Vrijveld5");
            // Logo gets no length or required setting, so its column type follows the EF default
            // for the property's CLR type.
            this.Property(t => t.Logo).HasColumnName("Logo");
            this.Property(t => t.VolgendReserveringnummer).HasColumnName("VolgendReserveringnummer");
            this.Property(t => t.VolgendFactuurnummer).HasColumnName("VolgendFactuurnummer");
            this.Property(t => t.BtwPlichtig).HasColumnName("BtwPlichtig");
            this.Property(t => t.PrijzenInclusiefBtw).HasColumnName("PrijzenInclusiefBtw");
            // BtwPercentageAccommodaties is the foreign key of the required relationship
            // configured below, so it must reference an existing related row. The navigation
            // property for that link is named BtwPercentage, not BtwPercentageAccommodaties.
            this.Property(t => t.BtwPercentageAccommodaties).HasColumnName("BtwPercentageAccommodaties");
            this.Property(t => t.Aankomsttijd).HasColumnName("Aankomsttijd");
            this.Property(t => t.Vertrektijd).HasColumnName("Vertrektijd");
            this.Property(t => t.Aanbetalingsperiode).HasColumnName("Aanbetalingsperiode");
            this.Property(t => t.Aanbetalingspercentage).HasColumnName("Aanbetalingspercentage");
            this.Property(t => t.Versie).HasColumnName("Versie");
            this.Property(t => t.KoppelingDBType).HasColumnName("KoppelingDBType");
            this.Property(t => t.KoppelingGebruiker).HasColumnName("KoppelingGebruiker");
            this.Property(t => t.KoppelingWachtwoord).HasColumnName("KoppelingWachtwoord");
            this.Property(t => t.KoppelingServer).HasColumnName("KoppelingServer");
            this.Property(t => t.KoppelingAdministratie).HasColumnName("KoppelingAdministratie");
            this.Property(t => t.LaatsteExport).HasColumnName("LaatsteExport");
            this.Property(t => t.AanbetalingsVoorNa).HasColumnName("AanbetalingsVoorNa");
            this.Property(t => t.AanbetalingsDatumsoort).HasColumnName("AanbetalingsDatumsoort");
            this.Property(t => t.Betaalperiode).HasColumnName("Betaalperiode");
            this.Property(t => t.BetaalVoorNa).HasColumnName("BetaalVoorNa");
            this.Property(t => t.BetaalDatumsoort).HasColumnName("BetaalDatumsoort");
            this.Property(t => t.BepaalFactuurDatum).HasColumnName("BepaalFactuurDatum");
            // BtwPercentageEindafrekening is the foreign key of the optional relationship below,
            // so it may be left unset. The navigation property for that link is BtwPercentage1.
            this.Property(t => t.BtwPercentageEindafrekening).HasColumnName("BtwPercentageEindafrekening");
            this.Property(t => t.GrootboekrekeningEindafrekening).HasColumnName("GrootboekrekeningEindafrekening");
            this.Property(t => t.DatumtijdLaatstGewijzigd).HasColumnName("DatumtijdLaatstGewijzigd");
            this.Property(t => t.IsDeleted).HasColumnName("IsDeleted");
            this.Property(t => t.Algemenevoorwaarden).HasColumnName("Algemenevoorwaarden");
            this.Property(t => t.BepaalAanvullendeFactuurDatum).HasColumnName("BepaalAanvullendeFactuurDatum");
            this.Property(t => t.ProvisieOpBasisVanExclusiefBedrag).HasColumnName("ProvisieOpBasisVanExclusiefBedrag");
            this.Property(t => t.OnlinebetalenActief).HasColumnName("OnlinebetalenActief");
            this.Property(t => t.OnlinebetalenLogin).HasColumnName("OnlinebetalenLogin");
            this.Property(t => t.OnlinebetalenWachtwoord).HasColumnName("OnlinebetalenWachtwoord");
            this.Property(t => t.OnlineBetaalmogelijkheden).HasColumnName("OnlineBetaalmogelijkheden");
            this.Property(t => t.OnlineBetalenBedrag).HasColumnName("OnlineBetalenBedrag");
            this.Property(t => t.OnlineBetalenDirectInBoekhouding).HasColumnName("OnlineBetalenDirectInBoekhouding");
            this.Property(t => t.BoekhoudKoppelingType).HasColumnName("BoekhoudKoppelingType");
            this.Property(t => t.BoekhoudDagboekVerkoop).HasColumnName("BoekhoudDagboekVerkoop");
            this.Property(t => t.OnlineBoekenTotEnMet).HasColumnName("OnlineBoekenTotEnMet");
            this.Property(t => t.MinimumAantalDagenBoeken).HasColumnName("MinimumAantalDagenBoeken");
            this.Property(t => t.ReserveringenUploaden).HasColumnName("ReserveringenUploaden");
            this.Property(t => t.AanbetalingsBedrag).HasColumnName("AanbetalingsBedrag");
            this.Property(t => t.BoekenPerGroep).HasColumnName("BoekenPerGroep");
            this.Property(t => t.BlokkerenTotEnMet).HasColumnName("BlokkerenTotEnMet");
            this.Property(t => t.Baby).HasColumnName("Baby");
            this.Property(t => t.Kind).HasColumnName("Kind");
            this.Property(t => t.CubilisEmail).HasColumnName("CubilisEmail");
            this.Property(t => t.CubilisPassword).HasColumnName("CubilisPassword");
            this.Property(t => t.CubilisBijwerken).HasColumnName("CubilisBijwerken");
            this.Property(t => t.PrijsTypeAccommodaties).HasColumnName("PrijsTypeAccommodaties");
            this.Property(t => t.Vrijveld1Naam).HasColumnName("Vrijveld1Naam");
            this.Property(t => t.Vrijveld2Naam).HasColumnName("Vrijveld2Naam");
            this.Property(t => t.Vrijveld3Naam).HasColumnName("Vrijveld3Naam");
            this.Property(t => t.Vrijveld4Naam).HasColumnName("Vrijveld4Naam");
            this.Property(t => t.Vrijveld5Naam).HasColumnName("Vrijveld5Naam");

            // Relationships
            this.HasRequired(t => t.BtwPercentage)
                .WithMany(t => t.Instellings)
                .HasForeignKey(d => d.BtwPercentageAccommodaties);
            // HasOptional makes this link nullable. WithMany names Instellings1 rather than
            // Instellings, which keeps this relationship separate from the required one above,
            // even though both target the same entity type.
            this.HasOptional(t => t.BtwPercentage1)
                .WithMany(t => t.Instellings1)
                .HasForeignKey(d => d.BtwPercentageEindafrekening);

        }
    }
}

/*
 * Maps ReserveringenMetAlleenAanbetaling to the database object of the same name, using the same
 * shape as OpenstaandeReserveringenMap. The constructor declares a six-part composite key and
 * marks ID as database-generated. Klant and Status are marked as supplied by the application, and
 * Memo as required. Every listed property is bound to a column with the same name, so both
 * mappings must be kept in step if the shared columns change.
 */
using System.Data.Entity.ModelConfiguration;

namespace Garrofen.Data.Models.Mapping
{
    public class ReserveringenMetAlleenAanbetalingMap : EntityTypeConfiguration<ReserveringenMetAlleenAanbetaling>
    {
        /// <summary>
        /// The entity's identity is the full set of ID, Klant, arrival and departure dates, Memo
        /// and Status. Altering any of them on a tracked entity counts as a key change and is
        /// refused by Entity Framework.
        /// </summary>
        public ReserveringenMetAlleenAanbetalingMap()
        {
            // Primary Key
            HasKey(t => new { t.ID, t.Klant, t.Aankomstdatum, t.Vertrekdatum, t.Memo, t.Status });

            // Properties
            Property(t => t.ID)
                .HasDatabaseGeneratedOption(System.ComponentModel.DataAnnotations.Schema.DatabaseGeneratedOption.Identity);

            // As key members that the database does not create, Klant and Status must be given
            // values before an insert.
            Property(t => t.Klant)
                .HasDatabaseGeneratedOption(System.ComponentModel.DataAnnotations.Schema.DatabaseGeneratedOption.None);

            // Memo must be non-null because it belongs to the composite key.
            Property(t => t.Memo)
                .IsRequired();

            Property(t => t.Status)
                .HasDatabaseGeneratedOption(System.ComponentModel.DataAnnotations.Schema.DatabaseGeneratedOption.None);

            // Table & Column Mappings
            this.ToTable("ReserveringenMetAlleenAanbetaling");
            // Column names match property names one for one. Changing the string would break only
            // the database side of the link, while the C# property would still compile.
            Property(t => t.ID).HasColumnName("ID");
            Property(t => t.Klant).HasColumnName("Klant");
            // The properties from here on are outside the key and carry no extra constraints in
            // this configuration.
            Property(t => t.AantalPersonen).HasColumnName("AantalPersonen");
            Property(t => t.Aankomstdatum).HasColumnName("Aankomstdatum");
            Property(t => t.Vertrekdatum).HasColumnName("Vertrekdatum");
            Property(t => t.Reserveringnummer).HasColumnName("Reserveringnummer");
            Property(t => t.Factuurnummer).HasColumnName("Factuurnummer");
            Property(t => t.Vervaldatum).HasColumnName("Vervaldatum");
            Property(t => t.Datum).HasColumnName("Datum");
            Property(t => t.Memo).HasColumnName("Memo");
            Property(t => t.Status).HasColumnName("Status");
            Property(t => t.DatumTijdLaatstGewijzigd).HasColumnName("DatumTijdLaatstGewijzigd");
            Property(t => t.JournaalpostId).HasColumnName("JournaalpostId");
            Property(t => t.Bevestigingdatum).HasColumnName("Bevestigingdatum");
            Property(t => t.Factuurdatum).HasColumnName("Factuurdatum");
            Property(t => t.Annuleringdatum).HasColumnName("Annuleringdatum");
            Property(t => t.TotaalInclusiefBtw).HasColumnName("TotaalInclusiefBtw");
            Property(t => t.TotaalExclusiefBtw).HasColumnName("TotaalExclusiefBtw");
            Property(t => t.TotaalBtwLaag).HasColumnName("TotaalBtwLaag");
            Property(t => t.TotaalBtwHoog).HasColumnName("TotaalBtwHoog");
            Property(t => t.TotaalbtwOverig).HasColumnName("TotaalbtwOverig");
            Property(t => t.TotaalBtwNul).HasColumnName("TotaalBtwNul");
        }
    }
}

/*
 * Maps the OpenstaandeReserveringen entity onto the database object of the same name for Entity
 * Framework's code-first model. The constructor declares a six-part composite key and sets how the
 * database generates three of those key members. It marks Memo as required and binds every listed
 * property to a column of identical name. Apart from the key and the Memo requirement, nothing
 * here adds constraints such as lengths, so other columns keep their conventional defaults.
 */
using System.Data.Entity.ModelConfiguration;

namespace Garrofen.Data.Models.Mapping
{
    public class OpenstaandeReserveringenMap : EntityTypeConfiguration<OpenstaandeReserveringen>
    {
        /// <summary>
        /// With the composite key, two rows count as the same entity only when ID, Klant, both
        /// dates, Memo and Status all match. Changing any of those values on a tracked entity is a
        /// key change, which Entity Framework rejects.
        /// </summary>
        public OpenstaandeReserveringenMap()
        {
            // Primary Key
            HasKey(t => new { t.ID, t.Klant, t.Aankomstdatum, t.Vertrekdatum, t.Memo, t.Status });

            // Properties
            Property(t => t.ID)
                .HasDatabaseGeneratedOption(System.ComponentModel.DataAnnotations.Schema.DatabaseGeneratedOption.Identity);

            // Klant and Status are part of the key but are supplied by the application, so Entity
            // Framework sends their values on insert instead of expecting the database to create
            // them.
            Property(t => t.Klant)
                .HasDatabaseGeneratedOption(System.ComponentModel.DataAnnotations.Schema.DatabaseGeneratedOption.None);

            // Memo is a key member, so it is required here and cannot be stored as null.
            Property(t => t.Memo)
                .IsRequired();

            Property(t => t.Status)
                .HasDatabaseGeneratedOption(System.ComponentModel.DataAnnotations.Schema.DatabaseGeneratedOption.None);

            // Table & Column Mappings
            this.ToTable("OpenstaandeReserveringen");
            // Each column name repeats its property name, so these calls only make the mapping
            // explicit. Renaming a property without updating the string would break the link to
            // its column.
            Property(t => t.ID).HasColumnName("ID");
            Property(t => t.Klant).HasColumnName("Klant");
            // AantalPersonen and the properties after it are not part of the key, so they can
            // change without changing the entity's identity.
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

/*
 * Maps the Prijs entity to the Prijs table with ID as its key. Naam is required and limited to 255
 * characters, which Entity Framework checks during validation and uses when creating the schema.
 */
using System.Data.Entity.ModelConfiguration;

namespace Garrofen.Data.Models.Mapping
{
    public class PrijMap : EntityTypeConfiguration<Prijs>
    {
        public PrijMap()
        {
            // Primary Key
            HasKey(t => t.ID);

            // Properties
            Property(t => t.Naam)
                .IsRequired()
                .HasMaxLength(255);

            // Table & Column Mappings
            this.ToTable("Prijs");
            Property(t => t.ID).HasColumnName("ID");
            Property(t => t.Naam).HasColumnName("Naam");
            Property(t => t.MinimumAantalNachten).HasColumnName("MinimumAantalNachten");
            // PrijsWaarde is the only property here whose column name differs from its own; it
            // reads and writes the column named Prijs.
            Property(t => t.PrijsWaarde).HasColumnName("Prijs");
            Property(t => t.Aankomstdagen).HasColumnName("Aankomstdagen");
            Property(t => t.AantalNachten).HasColumnName("AantalNachten");
            Property(t => t.DatumtijdLaatstGewijzigd).HasColumnName("DatumtijdLaatstGewijzigd");
            Property(t => t.IsDeleted).HasColumnName("IsDeleted");
            Property(t => t.RatePlanID).HasColumnName("RatePlanID");
        }
    }
}

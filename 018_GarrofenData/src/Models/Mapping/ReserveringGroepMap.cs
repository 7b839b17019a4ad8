/*
 * Fluent Entity Framework configuration that maps ReserveringGroep to the ReserveringGroep table,
 * keyed on ID, with a required Naam of at most 50 characters that EF validation checks before
 * saving.
 */
namespace Garrofen.Data.Models.Mapping
{
    using System.Data.Entity.ModelConfiguration;

    public class ReserveringGroepMap : EntityTypeConfiguration<ReserveringGroep>
    {
        public ReserveringGroepMap()
        {
            // Primary Key
            this.HasKey(t => t.ID);

            // Properties
            this.Property(t => t.Naam)
                .IsRequired()
                .HasMaxLength(50);

            // Table & Column Mappings
            this.ToTable("ReserveringGroep");
            this.Property(t => t.ID).HasColumnName("ID");
            this.Property(t => t.Naam).HasColumnName("Naam");
        }
    }
}

/*
 * Entity Framework mapping for ReserveringGroepOmschrijving rows in the table of the same name.
 * Each row holds a Naam for one ReserveringGroep in one Taal, linked through the
 * ReserveringGroepID and TaalID foreign keys.
 */
namespace Garrofen.Data.Models.Mapping
{
    using System.Data.Entity.ModelConfiguration;

    public class ReserveringGroepOmschrijvingMap : EntityTypeConfiguration<ReserveringGroepOmschrijving>
    {
        public ReserveringGroepOmschrijvingMap()
        {
            // Primary Key
            this.HasKey(t => t.ID);

            // Properties
            this.Property(t => t.Naam)
                .IsRequired()
                .HasMaxLength(50);

            // Table & Column Mappings
            this.ToTable("ReserveringGroepOmschrijving");
            this.Property(t => t.ID).HasColumnName("ID");
            this.Property(t => t.Naam).HasColumnName("Naam");
            this.Property(t => t.ReserveringGroepID).HasColumnName("ReserveringGroepID");
            this.Property(t => t.TaalID).HasColumnName("TaalID");

            // Relationships
            this.HasRequired(t => t.Groep)
                .WithMany(t => t.Omschrijvingen)
                .HasForeignKey(d => d.ReserveringGroepID);
            // Both links are required, so EF treats each foreign key as mandatory;
            // Groep.Omschrijvingen and Taal.GroepOmschrijvingen give the reverse navigation from
            // each parent.
            this.HasRequired(t => t.Taal)
                .WithMany(t => t.GroepOmschrijvingen)
                .HasForeignKey(d => d.TaalID);

        }
    }
}

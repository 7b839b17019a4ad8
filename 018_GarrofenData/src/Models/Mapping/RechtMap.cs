/*
 * Maps Recht to its table with an ID key and a required Pad. It links each row through the
 * Gebruiker column to one user entity, whose Recht collection holds that user's rows.
 */
using System.Data.Entity.ModelConfiguration;

namespace Garrofen.Data.Models.Mapping
{
    public class RechtMap : EntityTypeConfiguration<Recht>
    {
        public RechtMap()
        {
            // Primary Key
            HasKey(t => t.ID);

            // Properties
            Property(t => t.Pad)
                .IsRequired();

            // Table & Column Mappings
            this.ToTable("Recht");
            Property(t => t.ID).HasColumnName("ID");
            // Gebruiker is the scalar foreign-key value; the navigation property to the related
            // user is Gebruiker1, as used in the relationship below.
            Property(t => t.Gebruiker).HasColumnName("Gebruiker");
            Property(t => t.Pad).HasColumnName("Pad");
            Property(t => t.Toegestaan).HasColumnName("Toegestaan");

            // Relationships
            this.HasRequired(t => t.Gebruiker1)
                .WithMany(t => t.Recht)
                .HasForeignKey(d => d.Gebruiker);
        }
    }
}

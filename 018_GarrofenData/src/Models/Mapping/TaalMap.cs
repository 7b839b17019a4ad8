/*
 * Entity Framework mapping for the Taal table, keyed on ID, with Omschrijving a required column of
 * at most 50 characters.
 */
using System.ComponentModel.DataAnnotations.Schema;
using System.Data.Entity.ModelConfiguration;
using System.Data.Entity;

namespace Garrofen.Data.Models.Mapping
{
    public class TaalMap : EntityTypeConfiguration<Taal>
    {
        public TaalMap()
        {
            // Primary Key
            HasKey(t => t.ID);

            // Properties
            Property(t => t.Omschrijving)
                .IsRequired()
                .HasMaxLength(50);

            // Table & Column Mappings
            ToTable("Taal");
            Property(t => t.ID).HasColumnName("ID");
            Property(t => t.Omschrijving).HasColumnName("Omschrijving");
        }
    }
}

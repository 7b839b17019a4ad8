/*
 * Entity Framework mapping for SyncTable: it sets ID as key, limits Omschrijving to 255 characters
 * and maps every property to its same-named column.
 */
using System.ComponentModel.DataAnnotations.Schema;
using System.Data.Entity.ModelConfiguration;
using System.Data.Entity;

namespace Garrofen.Data.Models.Mapping
{
    public class SyncTableMap : EntityTypeConfiguration<SyncTable>
    {
        public SyncTableMap()
        {
            // Primary Key
            HasKey(t => t.ID);

            // Properties
            Property(t => t.Omschrijving)
                .HasMaxLength(255);

            // Table & Column Mappings
            ToTable("SyncTable");
            Property(t => t.ID).HasColumnName("ID");
            Property(t => t.Type).HasColumnName("Type");
            Property(t => t.Start).HasColumnName("Start");
            Property(t => t.Einde).HasColumnName("Einde");
            Property(t => t.Expire).HasColumnName("Expire");
            // Omschrijving has a maximum length but no IsRequired, so it stays a nullable column.
            Property(t => t.Omschrijving).HasColumnName("Omschrijving");
        }
    }
}

/*
 * Tells Entity Framework how to store the Kenmerk entity in the Kenmerk table. It sets the key,
 * marks Naam and DefaultWaarde as NOT NULL with length limits, and gives every property its column
 * name.
 */
using System;
using System.Data.Entity.ModelConfiguration;
using System.ComponentModel.DataAnnotations.Schema;
using ServiceStack.DataAnnotations;

namespace Garrofen.Data.Models.Mapping
{
    public class KenmerkMap : EntityTypeConfiguration<Kenmerk>
    {
        public KenmerkMap()
        {
            // Primary Key
            this.HasKey(t => t.ID);

            // Properties
            this.Property(t => t.Naam)
                .IsRequired()
                .HasMaxLength(50);

            // DefaultWaarde may hold up to 255 characters, while Naam is limited to 50. Both
            // reject null.
            this.Property(t => t.DefaultWaarde)
                .IsRequired()
                .HasMaxLength(255);

            // Table & Column Mappings
            this.ToTable("Kenmerk");
            // HasColumnName fixes each column explicitly, so renaming a C# property does not
            // rename its column.
            this.Property(t => t.ID).HasColumnName("ID");
            this.Property(t => t.Naam).HasColumnName("Naam");
            this.Property(t => t.Soort).HasColumnName("Soort");
            this.Property(t => t.DefaultWaarde).HasColumnName("DefaultWaarde");
            this.Property(t => t.Regelnummer).HasColumnName("Regelnummer");
            this.Property(t => t.Guid).HasColumnName("Guid");
            this.Property(t => t.DatumtijdLaatstGewijzigd).HasColumnName("DatumtijdLaatstGewijzigd");
        }
    }
}

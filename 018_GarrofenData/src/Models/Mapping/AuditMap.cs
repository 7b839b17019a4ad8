/*
 * Maps Audit to table Audit, where each row must point to an existing Gebruiker1 record through
 * the Gebruiker foreign key. The object type and ID, before and after values, date, info and time
 * zone are plain columns with no limits set here.
 */
using System.Data.Entity.ModelConfiguration;

namespace Garrofen.Data.Models.Mapping
{
    public class AuditMap : EntityTypeConfiguration<Audit>
    {
        public AuditMap()
        {
            // Primary Key
            HasKey(t => t.ID);

            // Table & Column Mappings
            this.ToTable("Audit");
            this.Property(t => t.ID).HasColumnName("ID");
            // Gebruiker is the scalar key behind Gebruiker1 and cannot be null because the
            // relationship is required.
            this.Property(t => t.Gebruiker).HasColumnName("Gebruiker");
            this.Property(t => t.ObjectType).HasColumnName("ObjectType");
            this.Property(t => t.ObjectID).HasColumnName("ObjectID");
            this.Property(t => t.Actie).HasColumnName("Actie");
            this.Property(t => t.ObjectVoor).HasColumnName("ObjectVoor");
            this.Property(t => t.ObjectNa).HasColumnName("ObjectNa");
            this.Property(t => t.Datum).HasColumnName("Datum");
            this.Property(t => t.Info).HasColumnName("Info");
            this.Property(t => t.TimeZone).HasColumnName("TimeZone");

            // Relationships
            this.HasRequired(t => t.Gebruiker1)
                .WithMany(t => t.Audit)
                .HasForeignKey(d => d.Gebruiker);

        }
    }
}

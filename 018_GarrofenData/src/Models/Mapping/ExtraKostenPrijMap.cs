/*
 * Maps ExtraKostenPrijs to the ExtraKostenPrijs table with ID as its key. Through its required
 * ExtraKosten foreign key, each row belongs to exactly one ExtraKosten entity, and that entity
 * exposes the rows as its ExtraKostenPrijs collection.
 */
using System.Data.Entity.ModelConfiguration;

namespace Garrofen.Data.Models.Mapping
{
    public class ExtraKostenPrijMap : EntityTypeConfiguration<ExtraKostenPrijs>
    {
        public ExtraKostenPrijMap()
        {
            this.HasKey(t => t.ID);
            this.ToTable("ExtraKostenPrijs");
            this.Property(t => t.ID).HasColumnName("ID");
            this.Property(t => t.ExtraKosten).HasColumnName("ExtraKosten");
            this.Property(t => t.VanafDatum).HasColumnName("VanafDatum");
            this.Property(t => t.Prijs).HasColumnName("Prijs");
            this.HasRequired(t => t.ExtraKosten1)
                .WithMany(t => t.ExtraKostenPrijs)
                .HasForeignKey(d => d.ExtraKosten);
        }
    }
}

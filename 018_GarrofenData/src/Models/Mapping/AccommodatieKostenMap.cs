/*
 * Maps AccommodatieKosten, which ties one accommodation to one ExtraKosten row and stores a ledger
 * field plus several Conditie columns that are copied as plain columns with no extra rules.
 */
namespace Garrofen.Data.Models.Mapping
{
    using System.Data.Entity.ModelConfiguration;

    public class AccommodatieKostenMap : EntityTypeConfiguration<AccommodatieKosten>
    {
        public AccommodatieKostenMap()
        {
            this.HasKey(t => t.ID);

            this.ToTable("AccommodatieKosten");
            this.Property(t => t.ID).HasColumnName("ID");
            // The scalar Accommodatie is the foreign key column, and the navigation property to
            // the same accommodation is named Accommodatie1.
            this.Property(t => t.Accommodatie).HasColumnName("Accommodatie");
            this.Property(t => t.ExtraKosten).HasColumnName("ExtraKosten");
            this.Property(t => t.Grootboek).HasColumnName("Grootboek");
            this.Property(t => t.Conditie).HasColumnName("Conditie");
            this.Property(t => t.ConditieVeld).HasColumnName("ConditieVeld");
            this.Property(t => t.ConditieType).HasColumnName("ConditieType");
            this.Property(t => t.ConditieWaarde).HasColumnName("ConditieWaarde");

            this.HasRequired(t => t.Accommodatie1)
                .WithMany(t => t.AccommodatieKosten)
                .HasForeignKey(d => d.Accommodatie);
            // Both relations are required, so neither foreign key can be null and a row cannot be
            // saved without an accommodation and an ExtraKosten row.
            this.HasRequired(t => t.ExtraKosten1)
                .WithMany(t => t.AccommodatieKosten)
                .HasForeignKey(d => d.ExtraKosten);
        }
    }
}

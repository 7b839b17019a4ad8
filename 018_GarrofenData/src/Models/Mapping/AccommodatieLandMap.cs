/*
 * Maps AccommodatieLand, the per-language text of an accommodation: one row per accommodation and
 * Taal entity, holding descriptions, three titles and three numbered description columns.
 */
namespace Garrofen.Data.Models.Mapping
{
    using System.Data.Entity.ModelConfiguration;

    public class AccommodatieLandMap : EntityTypeConfiguration<AccommodatieLand>
    {
        public AccommodatieLandMap()
        {
            this.HasKey(t => t.ID);

            // Only Omschrijving gets a length limit of 255 characters; the other text columns have
            // no limit set here.
            this.Property(t => t.Omschrijving)
                .HasMaxLength(255);

            this.ToTable("AccommodatieLand");
            this.Property(t => t.ID).HasColumnName("ID");
            this.Property(t => t.Accommodatie).HasColumnName("Accommodatie");
            this.Property(t => t.Land).HasColumnName("Land");
            this.Property(t => t.Omschrijving).HasColumnName("Omschrijving");
            this.Property(t => t.OnlineOmschrijving).HasColumnName("OnlineOmschrijving");
            this.Property(t => t.KorteOmschrijving).HasColumnName("KorteOmschrijving");
            this.Property(t => t.Titel1).HasColumnName("Titel1");
            this.Property(t => t.Titel2).HasColumnName("Titel2");
            this.Property(t => t.Titel3).HasColumnName("Titel3");
            this.Property(t => t.Omschrijving1).HasColumnName("Omschrijving1");
            this.Property(t => t.Omschrijving2).HasColumnName("Omschrijving2");
            this.Property(t => t.Omschrijving3).HasColumnName("Omschrijving3");

            // Each row must point to an existing accommodation through the scalar Accommodatie,
            // which is the foreign key behind the Accommodatie1 navigation.
            this.HasRequired(t => t.Accommodatie1)
                .WithMany(t => t.AccommodatieLand)
                .HasForeignKey(d => d.Accommodatie);
            // The Land column is the required foreign key to the Taal entity, not to a separate
            // country table.
            this.HasRequired(t => t.Taal)
                .WithMany(t => t.AccommodatieLand)
                .HasForeignKey(d => d.Land);
        }
    }
}

/*
 * Maps Boekingstabel rows, each tied to one required Prijs through PrijsID and optionally to an
 * Accommodatie through AccommodatieID. All other fields are same-named columns with no limits set
 * in this map.
 */
using System.Data.Entity.ModelConfiguration;

namespace Garrofen.Data.Models.Mapping
{
    public class BoekingstabelMap : EntityTypeConfiguration<Boekingstabel>
    {
        public BoekingstabelMap()
        {
            // Primary Key
            HasKey(t => t.ID);

            // Table & Column Mappings
            this.ToTable("Boekingstabel");
            this.Property(t => t.ID).HasColumnName("ID");
            this.Property(t => t.PrijsID).HasColumnName("PrijsID");
            this.Property(t => t.AccommodatieID).HasColumnName("AccommodatieID");
            // ArrangementID is mapped as a plain column; no relationship is configured for it
            // here.
            this.Property(t => t.ArrangementID).HasColumnName("ArrangementID");
            this.Property(t => t.Datum).HasColumnName("Datum");
            this.Property(t => t.MinimumAantalNachten).HasColumnName("MinimumAantalNachten");
            // The scalar is named PrijsWaarde because Prijs is already the navigation property
            // configured below, and a class cannot have two members with one name; HasColumnName
            // keeps the column called Prijs.
            this.Property(t => t.PrijsWaarde).HasColumnName("Prijs");
            this.Property(t => t.AantalNachten).HasColumnName("AantalNachten");
            this.Property(t => t.EindDatum).HasColumnName("EindDatum");
            this.Property(t => t.HandmatigAangepast).HasColumnName("HandmatigAangepast");
            this.Property(t => t.Uitgeschakeld).HasColumnName("Uitgeschakeld");
            this.Property(t => t.Beschikbaar).HasColumnName("Beschikbaar");
            this.Property(t => t.IsDeleted).HasColumnName("IsDeleted");

            // Relationships
            this.HasOptional(t => t.Accommodatie)
                .WithMany(t => t.Boekingstabel)
                .HasForeignKey(d => d.AccommodatieID);
            // HasOptional above lets AccommodatieID be null, whereas PrijsID must always hold the
            // key of a Prijs row.
            this.HasRequired(t => t.Prijs)
                .WithMany(t => t.Boekingstabel)
                .HasForeignKey(d => d.PrijsID);

        }
    }
}

/*
 * Maps ActieAccommodatie, a link table that pairs an Actie with an accommodation, each required,
 * giving a many-to-many between them through explicit link rows.
 */
namespace Garrofen.Data.Models.Mapping
{
    using System.Data.Entity.ModelConfiguration;

    public class ActieAccommodatieMap : EntityTypeConfiguration<ActieAccommodatie>
    {
        public ActieAccommodatieMap()
        {
            this.HasKey(t => t.ID);

            this.ToTable("ActieAccommodatie");
            this.Property(t => t.ID).HasColumnName("ID");
            this.Property(t => t.Actie).HasColumnName("Actie");
            // Scalars Actie and Accommodatie are the foreign key columns; the navigation
            // properties are Actie1 and Accommodatie1.
            this.Property(t => t.Accommodatie).HasColumnName("Accommodatie");

            this.HasRequired(t => t.Accommodatie1)
                .WithMany(t => t.ActieAccommodatie)
                .HasForeignKey(d => d.Accommodatie);
            this.HasRequired(t => t.Actie1)
                .WithMany(t => t.ActieAccommodatie)
                .HasForeignKey(d => d.Actie);
        }
    }
}

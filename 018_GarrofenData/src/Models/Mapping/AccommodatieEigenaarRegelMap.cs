/*
 * Configures the Entity Framework mapping for AccommodatieEigenaarRegel: ID is the key, and each
 * row must link to one accommodation through its Accommodatie foreign key, while table and column
 * names follow Code First conventions.
 */
namespace Garrofen.Data.Models.Mapping
{
    using System.Data.Entity.ModelConfiguration;

    public class AccommodatieEigenaarRegelMap : EntityTypeConfiguration<AccommodatieEigenaarRegel>
    {
        public AccommodatieEigenaarRegelMap()
        {
            this.HasKey(t => t.ID);

            this.HasRequired(t => t.Accommodatie1)
                .WithMany(t => t.AccommodatieEigenaarRegel)
                .HasForeignKey(d => d.Accommodatie);
        }
    }
}

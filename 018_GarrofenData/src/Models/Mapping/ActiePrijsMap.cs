/*
 * Maps ActiePrijs as a link row between one Actie and one Prijs, each with its own ID. This lets
 * an Actie reach many prices through ActiePrijzen and a Prijs reach many actions through Acties.
 */
using System.Data.Entity.ModelConfiguration;

namespace Garrofen.Data.Models.Mapping
{
    public class ActiePrijsMap : EntityTypeConfiguration<ActiePrijs>
    {
        public ActiePrijsMap()
        {
            // Primary Key
            HasKey(t => t.ID);

            // Table & Column Mappings
            ToTable("ActiePrijs");
            Property(t => t.ID).HasColumnName("ID");
            Property(t => t.ActieId).HasColumnName("ActieId");
            Property(t => t.PrijsId).HasColumnName("PrijsId");

            // Relationships
            HasRequired(t => t.Actie)
                .WithMany(t => t.ActiePrijzen)
                .HasForeignKey(d => d.ActieId);
            // Both relationships are required, so ActieId and PrijsId must each point at an
            // existing row when changes are saved.
            HasRequired(t => t.Prijs)
                .WithMany(t => t.Acties)
                .HasForeignKey(d => d.PrijsId);

        }
    }
}

/*
 * Maps ReserveringRegelActie, where each row holds an amount for one action on a reservation line,
 * and requires a Parent reached through ReserveringRegelID.
 */
using System.Data.Entity.ModelConfiguration;

namespace Garrofen.Data.Models.Mapping
{
    public class ReserveringRegelActieMap : EntityTypeConfiguration<ReserveringRegelActie>
    {
        public ReserveringRegelActieMap()
        {
            // Primary Key
            HasKey(t => t.ID);

            // Table & Column Mappings
            Property(t => t.ID).HasColumnName("ID");
            // Here the property names differ from the column names: ReserveringRegelID reads the
            // ReserveringRegel column and ActieID reads the Actie column.
            Property(t => t.ReserveringRegelID).HasColumnName("ReserveringRegel");
            Property(t => t.ActieID).HasColumnName("Actie");
            Property(t => t.Bedrag).HasColumnName("Bedrag");

            // Relationships
            this.HasRequired(t => t.Parent)
                .WithMany(t => t.Acties)
                .HasForeignKey(d => d.ReserveringRegelID);

        }
    }
}

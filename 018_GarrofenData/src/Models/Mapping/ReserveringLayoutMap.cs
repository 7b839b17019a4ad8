/*
 * Maps ReserveringLayout to its table keyed on ID, along with its required language rows.
 */
using System.Data.Entity.ModelConfiguration;

namespace Garrofen.Data.Models.Mapping
{
    public class ReserveringLayoutMap : EntityTypeConfiguration<ReserveringLayout>
    {
        public ReserveringLayoutMap()
        {
            // ToTable fixes the table name, so no naming convention alters it.
            HasKey(t => t.ID);
            ToTable("ReserveringLayout");
            // The language versions live in ReserveringLayoutTaal, one per TaalID.
            HasMany(t => t.ReserveringLayoutTaals)
                .WithRequired(t => t.ReserveringLayout)
                .HasForeignKey(d => d.ReserveringLayoutID);
        }
    }
}

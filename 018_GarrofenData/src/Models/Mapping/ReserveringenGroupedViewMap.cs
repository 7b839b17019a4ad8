using System.Data.Entity.ModelConfiguration;

namespace Garrofen.Data.Models.Mapping
{
    public class ReserveringenGroupedViewMap : EntityTypeConfiguration<ReserveringenGroupedView>
    {
        public ReserveringenGroupedViewMap()
        {
            // It's a view, so there is no primary key. But EF doesn't let us have a type without a primary key,
            // so we fake one.

            // Map ID onto the 'id' column
            Property(t => t.ID).HasColumnName("id");
            // Now set the primary key...convoluted way of saying HasKey(t=>t.id)
            this.HasKey(t => new { t.ID });

            // The view name is given as the table name, so EF reads it exactly like a table.
            ToTable("ReserveringenGroupedView");
        }
    }
}

/*
 * Maps TouroperatorAction to its table keyed on ID, under its Touroperator.
 */
using System.Data.Entity.ModelConfiguration;

namespace Garrofen.Data.Models.Mapping
{
    public class TouroperatorActionMap : EntityTypeConfiguration<TouroperatorAction>
    {
        public TouroperatorActionMap()
        {
            HasKey(t => t.ID);
            ToTable("TouroperatorAction");
            // The action requires a Touroperator through TouroperatorId and appears in that
            // Touroperator's Actions.
            HasRequired(t => t.Touroperator)
                .WithMany(t => t.Actions)
                .HasForeignKey(d => d.TouroperatorId);
        }
    }
}

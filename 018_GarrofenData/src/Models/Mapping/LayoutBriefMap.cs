/*
 * Maps LayoutBrief to its table keyed on ID, along with its language rows.
 */
using System.Data.Entity.ModelConfiguration;

namespace Garrofen.Data.Models.Mapping
{
    public class LayoutBriefMap : EntityTypeConfiguration<LayoutBrief>
    {
        public LayoutBriefMap()
        {
            HasKey(t => t.ID);
            ToTable("LayoutBrief");
            // Each LayoutBriefTaal requires its LayoutBrief through LayoutBriefID.
            HasMany(t => t.LayoutBriefTalen)
                .WithRequired(t => t.LayoutBrief)
                .HasForeignKey(d => d.LayoutBriefID);
        }
    }
}

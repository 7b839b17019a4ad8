/*
 * Maps ArrangementExtraKosten rows, linking an Arrangement to an ExtraKosten, to their table keyed
 * on ID.
 */
using System.Data.Entity.ModelConfiguration;

namespace Garrofen.Data.Models.Mapping
{
    public class ArrangementExtraKostenMap : EntityTypeConfiguration<ArrangementExtraKosten>
    {
        public ArrangementExtraKostenMap()
        {
            HasKey(t => t.ID);
            ToTable("ArrangementExtraKosten");
            // The row requires an Arrangement through the Arrangement column and appears in that
            // Arrangement's ArrangementExtraKosten.
            HasRequired(t => t.Arrangement1)
                .WithMany(t => t.ArrangementExtraKosten)
                .HasForeignKey(d => d.Arrangement);
            // The row also requires an ExtraKosten through the ExtraKosten column and appears in
            // its ArrangementExtraKostens.
            HasRequired(t => t.ExtraKosten1)
                .WithMany(t => t.ArrangementExtraKostens)
                .HasForeignKey(d => d.ExtraKosten);
        }
    }
}

/*
 * Maps PrijsPeriode to its table by ID. It ties each period through PrijsID to exactly one Prijs,
 * which lists its periods in the PrijsPeriode collection.
 */
using System.Data.Entity.ModelConfiguration;

namespace Garrofen.Data.Models.Mapping
{
    public class PrijsPeriodeMap : EntityTypeConfiguration<PrijsPeriode>
    {
        public PrijsPeriodeMap()
        {
            // Primary Key
            HasKey(t => t.ID);

            // Table & Column Mappings
            this.ToTable("PrijsPeriode");
            Property(t => t.ID).HasColumnName("ID");
            Property(t => t.PrijsID).HasColumnName("PrijsID");
            // Vanaf and Tot are mapped without any rule that orders them; nothing in this
            // configuration checks that one comes before the other.
            Property(t => t.Vanaf).HasColumnName("Vanaf");
            Property(t => t.Tot).HasColumnName("Tot");

            // Relationships
            this.HasRequired(t => t.Prijs)
                .WithMany(t => t.PrijsPeriode)
                .HasForeignKey(d => d.PrijsID);
        }
    }
}

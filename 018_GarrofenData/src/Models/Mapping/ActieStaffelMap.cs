/*
 * Maps ActieStaffel to its table with explicit column names for its counts and kinds. Each row
 * must belong to one Actie1 through the Actie column.
 */
using System.Data.Entity.ModelConfiguration;

namespace Garrofen.Data.Models.Mapping
{
    public class ActieStaffelMap : EntityTypeConfiguration<ActieStaffel>
    {
        public ActieStaffelMap()
        {
            // Primary Key
            HasKey(t => t.ID);

			// Table & Column Mappings
            ToTable("ActieStaffel");
            Property(t => t.ID).HasColumnName("ID");
            Property(t => t.Actie).HasColumnName("Actie");
            Property(t => t.Aantal).HasColumnName("Aantal");
            Property(t => t.AantalKorting).HasColumnName("AantalKorting");
            Property(t => t.ActieStaffelSoort).HasColumnName("ActieStaffelSoort");
            Property(t => t.KortingSoort).HasColumnName("KortingSoort");


            // The scalar Actie holds the foreign key value, and Actie1 is the navigation; the
            // related entity exposes these rows as its ActieStaffel collection.
            HasRequired(t => t.Actie1)
                .WithMany(t => t.ActieStaffel)
                .HasForeignKey(d => d.Actie);

        }
    }
}

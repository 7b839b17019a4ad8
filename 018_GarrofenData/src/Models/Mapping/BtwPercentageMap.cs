/*
 * Maps BtwPercentage to its table with ID as key and a required Omschrijving of up to 255
 * characters; it configures no relationships.
 */
using System.Data.Entity.ModelConfiguration;

namespace Garrofen.Data.Models.Mapping
{
    public class BtwPercentageMap : EntityTypeConfiguration<BtwPercentage>
    {
        public BtwPercentageMap()
        {
            // Primary Key
            HasKey(t => t.ID);

            // Properties
            this.Property(t => t.Omschrijving)
                .IsRequired()
                .HasMaxLength(255);

            // Table & Column Mappings
            this.ToTable("BtwPercentage");
            this.Property(t => t.ID).HasColumnName("ID");
            this.Property(t => t.Omschrijving).HasColumnName("Omschrijving");
            // PercentageHuidig, Vanaf, PercentageVanaf and Grootboekrekening are mapped by name
            // only, with no required flag or length set here, so their storage rules come from
            // their property types.
            this.Property(t => t.PercentageHuidig).HasColumnName("PercentageHuidig");
            this.Property(t => t.Vanaf).HasColumnName("Vanaf");
            this.Property(t => t.PercentageVanaf).HasColumnName("PercentageVanaf");
            this.Property(t => t.Grootboekrekening).HasColumnName("Grootboekrekening");
        }
    }
}

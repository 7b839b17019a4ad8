/*
 * Maps Analyse to table Analyse with ID as key and one same-named column per property; it declares
 * no relationships.
 */
using System.Data.Entity.ModelConfiguration;

namespace Garrofen.Data.Models.Mapping
{
    public class AnalyseMap : EntityTypeConfiguration<Analyse>
    {
        public AnalyseMap()
        {
            // Primary Key
            HasKey(t => t.ID);

            // Properties
            this.Property(t => t.Naam)
                .IsRequired()
                .HasMaxLength(50);

            // Omschrijving and Layout are required but, unlike Naam, get no length limit here;
            // LayoutXml and Type are mapped without IsRequired, so their nullability follows their
            // property types.
            this.Property(t => t.Omschrijving)
                .IsRequired();

            this.Property(t => t.Layout)
                .IsRequired();

            // Table & Column Mappings
            this.ToTable("Analyse");
            this.Property(t => t.ID).HasColumnName("ID");
            this.Property(t => t.Naam).HasColumnName("Naam");
            this.Property(t => t.Omschrijving).HasColumnName("Omschrijving");
            this.Property(t => t.Layout).HasColumnName("Layout");
            this.Property(t => t.LayoutXml).HasColumnName("LayoutXml");
            this.Property(t => t.Type).HasColumnName("Type");
        }
    }
}

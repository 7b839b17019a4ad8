/*
 * Tells Entity Framework 6 how the ExtraKosten entity maps onto the ExtraKosten table. ID is the
 * primary key, and Code, Eenheid and Memo must not be null, the first two with length limits.
 * Every property gets an explicit column name. A required relationship ties each row, through its
 * BtwPercentage value, to one related entity whose ExtraKostens collection lists those rows. The
 * constructor only records this configuration; it takes effect once an instance is added to a
 * DbModelBuilder's configurations while the model is built.
 */
using System;
using System.Data.Entity.ModelConfiguration;

namespace Garrofen.Data.Models.Mapping
{
    public class ExtraKostenMap : EntityTypeConfiguration<ExtraKosten>
    {
        public ExtraKostenMap()
        {
            // Primary Key
            this.HasKey(t => t.ID);

            // Properties
            this.Property(t => t.Code)
                .IsRequired()
                .HasMaxLength(50);

            // Eenheid is capped at 10 characters, far below Code's 50. With EF validation on,
            // which is the default, a longer value is rejected on SaveChanges. A schema generated
            // from this model also sizes the column to 10.
            this.Property(t => t.Eenheid)
                .IsRequired()
                .HasMaxLength(10);

            // Memo is required but gets no HasMaxLength, so null is refused while its length is
            // left to the provider's default string mapping.
            this.Property(t => t.Memo)
                .IsRequired();

            // Table & Column Mappings
            this.ToTable("ExtraKosten");
            // These column names repeat the property names. If a property is renamed, its string
            // here must stay the same, or the mapping will point at a column that does not exist.
            this.Property(t => t.ID).HasColumnName("ID");
            this.Property(t => t.Code).HasColumnName("Code");
            this.Property(t => t.Eenheid).HasColumnName("Eenheid");
            this.Property(t => t.PrijsInclusiefBtw).HasColumnName("PrijsInclusiefBtw");
            this.Property(t => t.AltijdToevoegen).HasColumnName("AltijdToevoegen");
            this.Property(t => t.KortingOvernemen).HasColumnName("KortingOvernemen");
            this.Property(t => t.PrijsSoort).HasColumnName("PrijsSoort");
            // BtwPercentage is the scalar foreign key of the required relationship configured
            // below, and BtwPercentage1 is its navigation property. Each ExtraKosten must
            // therefore reference an existing related row, and changing this column repoints that
            // link.
            this.Property(t => t.BtwPercentage).HasColumnName("BtwPercentage");
            this.Property(t => t.Memo).HasColumnName("Memo");
            this.Property(t => t.TeruggaveBijAnnuleren).HasColumnName("TeruggaveBijAnnuleren");
            this.Property(t => t.OnlineTeBoeken).HasColumnName("OnlineTeBoeken");
            this.Property(t => t.Guid).HasColumnName("Guid");
            this.Property(t => t.Grootboekrekening).HasColumnName("Grootboekrekening");
            this.Property(t => t.MaxPrijs).HasColumnName("MaxPrijs");
            this.Property(t => t.PrijsInclusiefBtwMax).HasColumnName("PrijsInclusiefBtwMax");
            this.Property(t => t.MaxSoort).HasColumnName("MaxSoort");
            this.Property(t => t.OmzetVoorEigenaar).HasColumnName("OmzetVoorEigenaar");
            this.Property(t => t.MinPrijs).HasColumnName("MinPrijs");
            this.Property(t => t.PrijsInclusiefBtwMin).HasColumnName("PrijsInclusiefBtwMin");
            this.Property(t => t.MinSoort).HasColumnName("MinSoort");
            this.Property(t => t.DatumtijdLaatstGewijzigd).HasColumnName("DatumtijdLaatstGewijzigd");
            this.Property(t => t.IsDeleted).HasColumnName("IsDeleted");
            this.Property(t => t.InHuurVoorPercentage).HasColumnName("InHuurVoorPercentage");
            this.Property(t => t.BerekenenOverInclusief).HasColumnName("BerekenenOverInclusief");
            this.Property(t => t.VanTotDatum).HasColumnName("VanTotDatum");
            this.Property(t => t.Regelnummer).HasColumnName("Regelnummer");
            this.Property(t => t.AantalCorrectie).HasColumnName("AantalCorrectie");

            // Relationships
            this.HasRequired(t => t.BtwPercentage1)
                .WithMany(t => t.ExtraKostens)
                .HasForeignKey(d => d.BtwPercentage);

        }
    }
}

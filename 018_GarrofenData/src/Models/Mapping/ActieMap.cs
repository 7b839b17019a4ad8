/*
 * Configures how Entity Framework Code First stores the Actie entity in table Actie. ID is the
 * primary key, and Naam and CouponCode are required strings of at most 50 characters. Each
 * property maps to the column of the same name. Each Actie must point to one Kortingperiode1 row
 * through the KortingPeriode foreign key.
 */
using System.Data.Entity.ModelConfiguration;

namespace Garrofen.Data.Models.Mapping
{
    public class ActieMap : EntityTypeConfiguration<Actie>
    {
        public ActieMap()
        {
            // Primary Key
            HasKey(t => t.ID);

            // Properties
            this.Property(t => t.Naam)
                .IsRequired()
                .HasMaxLength(50);

            // CouponCode is required whatever CouponCodeVereist holds, so even a row with
            // CouponCodeVereist off must carry a non-null code, and a 51-character code breaks the
            // 50-character limit.
            this.Property(t => t.CouponCode)
                .IsRequired()
                .HasMaxLength(50);

            // Table & Column Mappings
            this.ToTable("Actie");
            this.Property(t => t.ID).HasColumnName("ID");
            this.Property(t => t.Naam).HasColumnName("Naam");
            this.Property(t => t.Soort).HasColumnName("Soort");
            this.Property(t => t.ActieVanaf).HasColumnName("ActieVanaf");
            this.Property(t => t.ActieTotEnMet).HasColumnName("ActieTotEnMet");
            this.Property(t => t.Waarde).HasColumnName("Waarde");
            this.Property(t => t.WaardeSoort).HasColumnName("WaardeSoort");
            // KortingPeriode is the scalar foreign key that the Kortingperiode1 navigation below
            // resolves; because that relationship is required, this column cannot hold null.
            this.Property(t => t.KortingPeriode).HasColumnName("KortingPeriode");
            this.Property(t => t.CouponCodeVereist).HasColumnName("CouponCodeVereist");
            this.Property(t => t.CouponCode).HasColumnName("CouponCode");
            this.Property(t => t.GUID).HasColumnName("GUID");
            this.Property(t => t.DatumtijdLaatstGewijzigd).HasColumnName("DatumtijdLaatstGewijzigd");
            this.Property(t => t.IsDeleted).HasColumnName("IsDeleted");
            this.Property(t => t.Optioneel).HasColumnName("Optioneel");

            // Relationships
            this.HasRequired(t => t.Kortingperiode1)
                .WithMany(t => t.Actie)
                .HasForeignKey(d => d.KortingPeriode);

        }
    }
}

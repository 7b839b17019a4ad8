/*
 * Maps the Gebruiker entity to the Gebruiker table with ID as its primary key. Naam is required,
 * while WindowsNaam and Wachtwoord may be null; all three are limited to 255 characters. Every
 * property is given its column name explicitly, and no relationships are configured.
 */
using System.Data.Entity.ModelConfiguration;

namespace Garrofen.Data.Models.Mapping
{
    public class GebruikerMap : EntityTypeConfiguration<Gebruiker>
    {
        public GebruikerMap()
        {
            // Primary Key
            this.HasKey(t => t.ID);

            // Properties
            this.Property(t => t.Naam)
                .IsRequired()
                .HasMaxLength(255);

            this.Property(t => t.WindowsNaam)
                .HasMaxLength(255);

            // Wachtwoord has a length limit but no IsRequired, so unlike Naam a Gebruiker row may
            // be saved with null here.
            this.Property(t => t.Wachtwoord)
                .HasMaxLength(255);

            // Table & Column Mappings
            this.ToTable("Gebruiker");
            this.Property(t => t.ID).HasColumnName("ID");
            this.Property(t => t.Naam).HasColumnName("Naam");
            this.Property(t => t.WindowsNaam).HasColumnName("WindowsNaam");
            this.Property(t => t.DatumtijdLaatstGewijzigd).HasColumnName("DatumtijdLaatstGewijzigd");
            this.Property(t => t.IsDeleted).HasColumnName("IsDeleted");
            this.Property(t => t.WindowsAuthenticatie).HasColumnName("WindowsAuthenticatie");
            this.Property(t => t.Wachtwoord).HasColumnName("Wachtwoord");
        }
    }
}

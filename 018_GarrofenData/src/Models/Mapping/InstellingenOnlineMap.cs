/*
 * Maps the InstellingenOnline entity to the InstellingenOnline table with ID as its primary key.
 * Each of its eight string properties is required and given a length limit. Those limits are 255
 * characters for the web service URL and the three SMTP fields, and 50 for the rest. Every
 * property is then given its column name explicitly. No relationships to other entities are
 * configured here.
 */
using System.Data.Entity.ModelConfiguration;

namespace Garrofen.Data.Models.Mapping
{
    public class InstellingenOnlineMap : EntityTypeConfiguration<InstellingenOnline>
    {
        public InstellingenOnlineMap()
        {
            // Primary Key
            this.HasKey(t => t.ID);

            // Properties
            this.Property(t => t.UrlWebservice)
                .IsRequired()
                .HasMaxLength(255);

            this.Property(t => t.Gebruikersnaam)
                .IsRequired()
                .HasMaxLength(50);

            // Wachtwoord is required, so a row cannot be saved with null credentials. Its 50
            // character limit is shorter than SmtpWachtwoord's 255.
            this.Property(t => t.Wachtwoord)
                .IsRequired()
                .HasMaxLength(50);

            this.Property(t => t.EmailAdres)
                .IsRequired()
                .HasMaxLength(50);

            this.Property(t => t.EmailNaam)
                .IsRequired()
                .HasMaxLength(50);

            // The three SMTP properties share a 255 character limit, and all three are required,
            // so null is refused for each of them.
            this.Property(t => t.SmtpServer)
                .IsRequired()
                .HasMaxLength(255);

            this.Property(t => t.SmtpGebruiker)
                .IsRequired()
                .HasMaxLength(255);

            this.Property(t => t.SmtpWachtwoord)
                .IsRequired()
                .HasMaxLength(255);

            // Table & Column Mappings
            this.ToTable("InstellingenOnline");
            this.Property(t => t.ID).HasColumnName("ID");
            this.Property(t => t.UrlWebservice).HasColumnName("UrlWebservice");
            this.Property(t => t.Gebruikersnaam).HasColumnName("Gebruikersnaam");
            this.Property(t => t.Wachtwoord).HasColumnName("Wachtwoord");
            // ReserveringStatusNaBoeken and BezettingDirectBijwerken receive only a column name.
            // Their storage type and nullability therefore come from EF conventions for their CLR
            // types.
            this.Property(t => t.ReserveringStatusNaBoeken).HasColumnName("ReserveringStatusNaBoeken");
            this.Property(t => t.EmailAdres).HasColumnName("EmailAdres");
            this.Property(t => t.EmailNaam).HasColumnName("EmailNaam");
            this.Property(t => t.SmtpServer).HasColumnName("SmtpServer");
            this.Property(t => t.SmtpGebruiker).HasColumnName("SmtpGebruiker");
            this.Property(t => t.SmtpWachtwoord).HasColumnName("SmtpWachtwoord");
            this.Property(t => t.BezettingDirectBijwerken).HasColumnName("BezettingDirectBijwerken");
        }
    }
}

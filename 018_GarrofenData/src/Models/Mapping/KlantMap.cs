/*
 * Configures the Klant entity for Entity Framework: its key, the length and NOT NULL rules for
 * string columns, every column name, and the required links to Land and Taal. Length limits fall
 * into two groups: 50 characters for codes, account numbers and phone fields, and 255 for names,
 * addresses and e-mail. Properties absent from the Properties section, such as Provisie or
 * KlantType, keep the types and nullability EF infers from their CLR types.
 */
using System;
using System.Data.Entity.ModelConfiguration;
using System.ComponentModel.DataAnnotations.Schema;
using ServiceStack.DataAnnotations;

namespace Garrofen.Data.Models.Mapping
{
    public class KlantMap : EntityTypeConfiguration<Klant>
    {
        public KlantMap()
        {
            // Primary Key
            this.HasKey(t => t.ID);

            // Properties
            this.Property(t => t.Contactpersoon)
                .IsRequired()
                .HasMaxLength(255);

            this.Property(t => t.Adres)
                .IsRequired()
                .HasMaxLength(255);

            // Adres2 has no IsRequired, so unlike Adres it may be null.
            this.Property(t => t.Adres2)
                .HasMaxLength(255);

            this.Property(t => t.Postcode)
                .IsRequired()
                .HasMaxLength(255);

            this.Property(t => t.Woonplaats)
                .IsRequired()
                .HasMaxLength(255);

            this.Property(t => t.Bankrekeningnummer)
                .IsRequired()
                .HasMaxLength(50);

            this.Property(t => t.NaamRekeninghouder)
                .IsRequired()
                .HasMaxLength(255);

            this.Property(t => t.Code)
                .IsRequired()
                .HasMaxLength(50);

            // The home phone, mobile and fax numbers are all required, so null is rejected for
            // each of them.
            this.Property(t => t.TelefoonThuis)
                .IsRequired()
                .HasMaxLength(50);

            this.Property(t => t.TelefoonMobiel)
                .IsRequired()
                .HasMaxLength(50);

            this.Property(t => t.Fax)
                .IsRequired()
                .HasMaxLength(50);

            this.Property(t => t.Email)
                .IsRequired()
                .HasMaxLength(255);

            this.Property(t => t.Btwnr)
                .IsRequired()
                .HasMaxLength(50);

            // Memo is required but has no HasMaxLength, so its length is left to the provider's
            // default for an unbounded string.
            this.Property(t => t.Memo)
                .IsRequired();

            // IBAN, BIC and Wachtwoord are limited in length but not required, so they may be
            // null.
            this.Property(t => t.IBAN)
                .HasMaxLength(50);

            this.Property(t => t.BIC)
                .HasMaxLength(50);

            this.Property(t => t.Wachtwoord)
                .HasMaxLength(255);

            // Email2 is required just like Email, and both allow up to 255 characters.
            this.Property(t => t.Email2)
                .IsRequired()
                .HasMaxLength(255);

            // Table & Column Mappings
            this.ToTable("Klant");
            // Each HasColumnName fixes the column explicitly, so renaming a C# property does not
            // rename its column.
            this.Property(t => t.ID).HasColumnName("ID");
            this.Property(t => t.Contactpersoon).HasColumnName("Contactpersoon");
            this.Property(t => t.Adres).HasColumnName("Adres");
            this.Property(t => t.Adres2).HasColumnName("Adres2");
            this.Property(t => t.Postcode).HasColumnName("Postcode");
            this.Property(t => t.Woonplaats).HasColumnName("Woonplaats");
            this.Property(t => t.Land).HasColumnName("Land");
            this.Property(t => t.Bankrekeningnummer).HasColumnName("Bankrekeningnummer");
            this.Property(t => t.NaamRekeninghouder).HasColumnName("NaamRekeninghouder");
            this.Property(t => t.Code).HasColumnName("Code");
            this.Property(t => t.TelefoonThuis).HasColumnName("TelefoonThuis");
            this.Property(t => t.TelefoonMobiel).HasColumnName("TelefoonMobiel");
            this.Property(t => t.Fax).HasColumnName("Fax");
            this.Property(t => t.Email).HasColumnName("Email");
            this.Property(t => t.Btwnr).HasColumnName("Btwnr");
            this.Property(t => t.Memo).HasColumnName("Memo");
            this.Property(t => t.Guid).HasColumnName("Guid");
            this.Property(t => t.Taal).HasColumnName("Taal");
            // The property spells Datumtijd with a lowercase t, while the column uses DatumTijd.
            this.Property(t => t.DatumtijdLaatstGewijzigd).HasColumnName("DatumTijdLaatstGewijzigd");
            this.Property(t => t.IBAN).HasColumnName("IBAN");
            this.Property(t => t.BIC).HasColumnName("BIC");
            this.Property(t => t.KlantType).HasColumnName("KlantType");
            this.Property(t => t.Wachtwoord).HasColumnName("Wachtwoord");
            this.Property(t => t.Provisie).HasColumnName("Provisie");
            this.Property(t => t.AantalDagenEigengebruik).HasColumnName("AantalDagenEigengebruik");
            this.Property(t => t.KortingEigengebruik).HasColumnName("KortingEigengebruik");
            this.Property(t => t.GrootboekrekeningEindafrekening).HasColumnName("GrootboekrekeningEindafrekening");
            this.Property(t => t.Email2).HasColumnName("Email2");
            this.Property(t => t.IsDeleted).HasColumnName("IsDeleted");
            this.Property(t => t.Mailen).HasColumnName("Mailen");

            // Relationships
            this.HasRequired(t => t.Land1)
                .WithMany(t => t.Klant)
                .HasForeignKey(d => d.Land);
            // Land links to the Land entity through Land1, and Taal links to the Taal entity
            // through Taal1. Both links are required. The inverse collections are named Klant and
            // Klants respectively.
            this.HasRequired(t => t.Taal1)
                .WithMany(t => t.Klants)
                .HasForeignKey(d => d.Taal);

        }
    }
}

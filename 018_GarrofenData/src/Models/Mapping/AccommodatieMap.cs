/*
 * Configures the main Accommodatie entity: its key, required address and name fields with length
 * limits, explicit column names for every scalar property, and two optional links, to an owning
 * Klant and to a ReserveringGroep. Other mapping classes in this folder define the child tables
 * that point back here, such as costs, features, language texts, rooms and actions. Because the
 * owner and group links are optional, an accommodation can exist without either.
 */
namespace Garrofen.Data.Models.Mapping
{
    using System;
    using System.Data.Entity.ModelConfiguration;

    public class AccommodatieMap : EntityTypeConfiguration<Accommodatie>
    {
        public AccommodatieMap()
        {
            this.HasKey(t => t.ID);

            // Naam, Adres, Postcode and Plaats are all NOT NULL; a null or overlong value fails EF
            // validation on SaveChanges, for example a 300-character Naam against the 255 limit.
            this.Property(t => t.Naam)
                .IsRequired()
                .HasMaxLength(255);

            this.Property(t => t.Adres)
                .IsRequired()
                .HasMaxLength(255);

            this.Property(t => t.Postcode)
                .IsRequired()
                .HasMaxLength(50);

            this.Property(t => t.Plaats)
                .IsRequired()
                .HasMaxLength(255);

            // The three Tor fields are optional but each is capped at 50 characters.
            this.Property(t => t.TorUsername)
                .HasMaxLength(50);

            this.Property(t => t.TorPassword)
                .HasMaxLength(50);

            this.Property(t => t.TorCode)
                .HasMaxLength(50);

            // CubilisId is optional and limited to 50 characters, like the Tor fields.
            this.Property(t => t.CubilisId)
                 .HasMaxLength(50);

            this.ToTable("Accommodatie");
            this.Property(t => t.ID).HasColumnName("ID");
            this.Property(t => t.Naam).HasColumnName("Naam");
            this.Property(t => t.Slaapplaatsen).HasColumnName("Slaapplaatsen");
            this.Property(t => t.Memo).HasColumnName("Memo");
            this.Property(t => t.MinAantalPersonen).HasColumnName("MinAantalPersonen");
            this.Property(t => t.HuisdierenToegestaan).HasColumnName("HuisdierenToegestaan");
            this.Property(t => t.OnlineBeschikbaar).HasColumnName("OnlineBeschikbaar");
            this.Property(t => t.Guid).HasColumnName("Guid");
            this.Property(t => t.Grootboekrekening).HasColumnName("Grootboekrekening");
            // The property carries an ID suffix while the column is named ReserveringGroep; the
            // relation below uses this property as its foreign key.
            this.Property(t => t.ReserveringGroepID).HasColumnName("ReserveringGroep");
            this.Property(t => t.KleurInPlanbord).HasColumnName("KleurInPlanbord");
            this.Property(t => t.PrijsPerPersoon).HasColumnName("PrijsPerPersoon");
            this.Property(t => t.Adres).HasColumnName("Adres");
            this.Property(t => t.Postcode).HasColumnName("Postcode");
            this.Property(t => t.Plaats).HasColumnName("Plaats");
            this.Property(t => t.TorUsername).HasColumnName("TorUsername");
            this.Property(t => t.TorPassword).HasColumnName("TorPassword");
            this.Property(t => t.TorCode).HasColumnName("TorCode");
            // Eigenaar holds the key of the owning Klant and is the foreign key for the optional
            // Klant relation below.
            this.Property(t => t.Eigenaar).HasColumnName("Eigenaar");
            this.Property(t => t.Aankomsttijd).HasColumnName("Aankomsttijd");
            this.Property(t => t.Vertrektijd).HasColumnName("Vertrektijd");
            this.Property(t => t.DatumtijdLaatstGewijzigd).HasColumnName("DatumtijdLaatstGewijzigd");
            this.Property(t => t.IsDeleted).HasColumnName("IsDeleted");
            this.Property(t => t.AanbetalingsPercentage).HasColumnName("AanbetalingsPercentage");
            this.Property(t => t.AanbetalingsBedrag).HasColumnName("AanbetalingsBedrag");
            this.Property(t => t.BtwTarief).HasColumnName("BtwTarief");
            this.Property(t => t.CubilisId).HasColumnName("CubilisId");
            this.Property(t => t.Code).HasColumnName("Code");

            // Optional, so Eigenaar is a nullable foreign key and an accommodation with no owner
            // is allowed.
            this.HasOptional(t => t.Klant)
                .WithMany(t => t.Accommodatie)
                .HasForeignKey(d => d.Eigenaar);

            // Also optional: ReserveringGroepID may be null, and a group lists its accommodations
            // through its Accommodatie collection.
            this.HasOptional(t => t.ReserveringGroep)
           .WithMany(t => t.Accommodatie)
           .HasForeignKey(d => d.ReserveringGroepID);
        }
    }
}

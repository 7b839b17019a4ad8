/*
 * Entity Framework code-first configuration that maps the ReserveringReiziger entity onto the
 * table of the same name. It registers the key, caps Naam as a required 255-character column, and
 * maps each property to a column of the same name. It also wires three foreign keys: one to the
 * parent reservation, one to an accommodation and one to a country. EF picks this up once an
 * instance is added to the model builder's configurations.
 */
using System.ComponentModel.DataAnnotations.Schema;
using System.Data.Entity.ModelConfiguration;
using System.Data.Entity;

namespace Garrofen.Data.Models.Mapping
{
    public class ReserveringReizigerMap : EntityTypeConfiguration<ReserveringReiziger>
    {
        public ReserveringReizigerMap()
        {
            // Primary Key
            HasKey(t => t.ID);

            // Properties
            Property(t => t.Naam)
                .IsRequired()
                .HasMaxLength(255);

            // Table & Column Mappings
            ToTable("ReserveringReiziger");
            Property(t => t.ID).HasColumnName("ID");
            Property(t => t.Naam).HasColumnName("Naam");
            Property(t => t.Geboortejaar).HasColumnName("Geboortejaar");
            // Reservering holds the foreign key value; the Reservering1 navigation is bound to it
            // as a required relationship below.
            Property(t => t.Reservering).HasColumnName("Reservering");
            Property(t => t.Geboortedatum).HasColumnName("Geboortedatum");
            Property(t => t.Aankomst).HasColumnName("Aankomst");
            Property(t => t.Vertrek).HasColumnName("Vertrek");
            Property(t => t.Email).HasColumnName("Email");
            Property(t => t.Telefoon).HasColumnName("Telefoon");
            Property(t => t.Adres).HasColumnName("Adres");
            Property(t => t.Postcode).HasColumnName("Postcode");
            Property(t => t.Plaats).HasColumnName("Plaats");
            Property(t => t.Land).HasColumnName("Land");

            // Relationships
            HasRequired(t => t.Reservering1)
                .WithMany(t => t.ReserveringReiziger)
                .HasForeignKey(d => d.Reservering);
            // HasOptional means Accommodatie may be null, so a traveller can exist without an
            // accommodation.
            HasOptional(t => t.Accommodatie1)
                .WithMany(t => t.ReserveringReiziger)
                .HasForeignKey(d => d.Accommodatie);
            // Required, so every traveller row must carry a Land value; the inverse collection on
            // the country side is named Reiziger.
            HasRequired(t => t.Land1)
                .WithMany(t => t.Reiziger)
                .HasForeignKey(d => d.Land);
        }
    }
}

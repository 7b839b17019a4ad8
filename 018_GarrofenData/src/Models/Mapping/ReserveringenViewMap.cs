/*
 * Entity Framework mapping that reads rows from the database object ReserveringenView into
 * ReserveringenView entities. Each row is identified by RegelID alone, so ID, which EF's naming
 * convention would otherwise pick as the key, is plain data here. Text columns get required flags
 * and length caps that EF validation checks before any save, and several columns are marked as not
 * store-generated. The second half pins every property to a column of the same name, so renaming a
 * property does not move it to another column.
 */
namespace Garrofen.Data.Models.Mapping
{
    using System.Data.Entity.ModelConfiguration;

    public class ReserveringenViewMap : EntityTypeConfiguration<ReserveringenView>
    {
        /// <summary>
        /// All rules are set in the constructor, so they take effect once when the model is built,
        /// not on each query.
        /// </summary>
        public ReserveringenViewMap()
        {
            // Primary Key
            this.HasKey(t => new { t.RegelID });

            // Properties
            this.Property(t => t.Status)
                .HasDatabaseGeneratedOption(System.ComponentModel.DataAnnotations.Schema.DatabaseGeneratedOption.None);

            // With DatabaseGeneratedOption.None, as on Status and the other columns marked this
            // way, EF sends whatever value the entity holds and reads none back from the database
            // after an insert or update.
            this.Property(t => t.ID)
                .HasDatabaseGeneratedOption(System.ComponentModel.DataAnnotations.Schema.DatabaseGeneratedOption.None);

            // Contactpersoon, Adres, Postcode, Woonplaats and Email are the required text columns:
            // a null fails EF validation, and each allows at most 255 characters, so a
            // 256-character address is rejected before any SQL runs.
            this.Property(t => t.Contactpersoon)
                .IsRequired()
                .HasMaxLength(255);

            this.Property(t => t.Adres)
                .IsRequired()
                .HasMaxLength(255);

            this.Property(t => t.Postcode)
                .IsRequired()
                .HasMaxLength(255);

            this.Property(t => t.Woonplaats)
                .IsRequired()
                .HasMaxLength(255);

            // EigenKenmerk and the other length-only fields below may be null; only their length
            // is checked, against the cap given on each.
            this.Property(t => t.EigenKenmerk)
                .HasMaxLength(50);

            this.Property(t => t.KlantID)
                .HasDatabaseGeneratedOption(System.ComponentModel.DataAnnotations.Schema.DatabaseGeneratedOption.None);

            this.Property(t => t.OnlineBetalenID)
                .HasMaxLength(50);

            this.Property(t => t.Email)
                .IsRequired()
                .HasMaxLength(255);

            this.Property(t => t.GevondenVia)
                .HasMaxLength(255);

            this.Property(t => t.Land)
                .HasDatabaseGeneratedOption(System.ComponentModel.DataAnnotations.Schema.DatabaseGeneratedOption.None);

            this.Property(t => t.Taal)
                .HasDatabaseGeneratedOption(System.ComponentModel.DataAnnotations.Schema.DatabaseGeneratedOption.None);

            this.Property(t => t.Volwassen)
                .HasDatabaseGeneratedOption(System.ComponentModel.DataAnnotations.Schema.DatabaseGeneratedOption.None);

            this.Property(t => t.Kind)
                .HasDatabaseGeneratedOption(System.ComponentModel.DataAnnotations.Schema.DatabaseGeneratedOption.None);

            this.Property(t => t.Baby)
                .HasDatabaseGeneratedOption(System.ComponentModel.DataAnnotations.Schema.DatabaseGeneratedOption.None);

            // The five Vrijveld columns share a 50-character cap, so a 51-character value fails
            // validation.
            this.Property(t => t.Vrijveld1)
                .HasMaxLength(50);

            this.Property(t => t.Vrijveld2)
                .HasMaxLength(50);

            this.Property(t => t.Vrijveld3)
                .HasMaxLength(50);

            this.Property(t => t.Vrijveld4)
                .HasMaxLength(50);

            this.Property(t => t.Vrijveld5)
                .HasMaxLength(50);

            this.Property(t => t.Bron)
                .HasMaxLength(50);

            this.Property(t => t.ExternReserveringnummer)
                .HasMaxLength(50);

            this.Property(t => t.Omschrijving)
                .HasMaxLength(255);

            // Groep is a text column capped at 50 characters, separate from GroepId mapped below;
            // this class configures no relationship to ReserveringGroep, so EF does not link the
            // two.
            this.Property(t => t.Groep)
                .HasMaxLength(50);

            // Table & Column Mappings
            this.ToTable("ReserveringenView");
            // Expr1 is mapped by name like every other column; a query fails if the database
            // object has no column with this name.
            this.Property(t => t.Expr1).HasColumnName("Expr1");
            this.Property(t => t.Aankomstdatum).HasColumnName("Aankomstdatum");
            this.Property(t => t.Vertrekdatum).HasColumnName("Vertrekdatum");
            this.Property(t => t.Status).HasColumnName("Status");
            this.Property(t => t.DatumTijdLaatstGewijzigd).HasColumnName("DatumTijdLaatstGewijzigd");
            // ID is mapped as an ordinary column, and EF does not require it to be unique, because
            // the key is RegelID.
            this.Property(t => t.ID).HasColumnName("ID");
            this.Property(t => t.Accommodatie).HasColumnName("Accommodatie");
            this.Property(t => t.AantalPersonen).HasColumnName("AantalPersonen");
            this.Property(t => t.TotaalInclusiefBtw).HasColumnName("TotaalInclusiefBtw");
            this.Property(t => t.Contactpersoon).HasColumnName("Contactpersoon");
            this.Property(t => t.KlantType).HasColumnName("KlantType");
            this.Property(t => t.BronAccommodatieID).HasColumnName("BronAccommodatieID");
            this.Property(t => t.BronReserveringID).HasColumnName("BronReserveringID");
            this.Property(t => t.Reserveringnummer).HasColumnName("Reserveringnummer");
            this.Property(t => t.Adres).HasColumnName("Adres");
            this.Property(t => t.Postcode).HasColumnName("Postcode");
            this.Property(t => t.Woonplaats).HasColumnName("Woonplaats");
            this.Property(t => t.Mailen).HasColumnName("Mailen");
            this.Property(t => t.Factuurdatum).HasColumnName("Factuurdatum");
            this.Property(t => t.Bevestigingdatum).HasColumnName("Bevestigingdatum");
            this.Property(t => t.Annuleringdatum).HasColumnName("Annuleringdatum");
            this.Property(t => t.Vervaldatum).HasColumnName("Vervaldatum");
            this.Property(t => t.Datum).HasColumnName("Datum");
            this.Property(t => t.Factuurnummer).HasColumnName("Factuurnummer");
            this.Property(t => t.Betaald).HasColumnName("Betaald");
            this.Property(t => t.OpenstaandInclusiefSubReserveringen).HasColumnName("OpenstaandInclusiefSubReserveringen");
            this.Property(t => t.EigenKenmerk).HasColumnName("EigenKenmerk");
            this.Property(t => t.Vlag).HasColumnName("Vlag");
            this.Property(t => t.Kleur).HasColumnName("Kleur");
            this.Property(t => t.KlantID).HasColumnName("KlantID");
            this.Property(t => t.OnlineBetalenID).HasColumnName("OnlineBetalenID");
            this.Property(t => t.OnlineBetalenBedrag).HasColumnName("OnlineBetalenBedrag");
            this.Property(t => t.GUID).HasColumnName("GUID");
            this.Property(t => t.Email).HasColumnName("Email");
            this.Property(t => t.PrijsInclusief).HasColumnName("PrijsInclusief");
            this.Property(t => t.PrijsExclusief).HasColumnName("PrijsExclusief");
            this.Property(t => t.ProvisieBedrag).HasColumnName("ProvisieBedrag");
            this.Property(t => t.Ingechecked).HasColumnName("Ingechecked");
            this.Property(t => t.GevondenVia).HasColumnName("GevondenVia");
            this.Property(t => t.Land).HasColumnName("Land");
            this.Property(t => t.Taal).HasColumnName("Taal");
            this.Property(t => t.Volwassen).HasColumnName("Volwassen");
            this.Property(t => t.Kind).HasColumnName("Kind");
            this.Property(t => t.Baby).HasColumnName("Baby");
            this.Property(t => t.Vrijveld1).HasColumnName("Vrijveld1");
            this.Property(t => t.Vrijveld2).HasColumnName("Vrijveld2");
            this.Property(t => t.Vrijveld3).HasColumnName("Vrijveld3");
            this.Property(t => t.Vrijveld4).HasColumnName("Vrijveld4");
            this.Property(t => t.Vrijveld5).HasColumnName("Vrijveld5");
            this.Property(t => t.Bron).HasColumnName("Bron");
            this.Property(t => t.ExternReserveringnummer).HasColumnName("ExternReserveringnummer");
            this.Property(t => t.Extrakosten).HasColumnName("Extrakosten");
            this.Property(t => t.Omschrijving).HasColumnName("Omschrijving");
            this.Property(t => t.Groep).HasColumnName("Groep");
            this.Property(t => t.GroepId).HasColumnName("GroepId");
            // RegelID is the only key; when two rows share a RegelID, EF's change tracker hands
            // back the same entity object for both, so the later row does not appear as a separate
            // object.
            this.Property(t => t.RegelID).HasColumnName("RegelID");
            this.Property(t => t.Touroperator).HasColumnName("Touroperator");
            this.Property(t => t.TouroperatorID).HasColumnName("TouroperatorID");
            this.Property(t => t.TouroperatorProvisieBedrag).HasColumnName("TouroperatorProvisieBedrag");
            this.Property(t => t.TouroperatorProvisiePercentage).HasColumnName("TouroperatorProvisiePercentage");
            this.Property(t => t.TouroperatorBtwPercentage).HasColumnName("TouroperatorBtwPercentage");
            // The Factuur columns form a second address block beside Contactpersoon, Adres,
            // Postcode and Woonplaats, but none of them is marked required or length-limited, so
            // nulls and values of any length pass EF validation.
            this.Property(t => t.FactuurKlantID).HasColumnName("FactuurKlantID");
            this.Property(t => t.FactuurAdres).HasColumnName("FactuurAdres");
            this.Property(t => t.FactuurContactpersoon).HasColumnName("FactuurContactpersoon");
            this.Property(t => t.FactuurEmail).HasColumnName("FactuurEmail");
            this.Property(t => t.FactuurLand).HasColumnName("FactuurLand");
            this.Property(t => t.FactuurPlaats).HasColumnName("FactuurPlaats");
            this.Property(t => t.FactuurPostcode).HasColumnName("FactuurPostcode");
            this.Property(t => t.FactuurTaal).HasColumnName("FactuurTaal");
            // A column added to the database object is read only once the entity gets a property
            // for it; a HasColumnName line is needed only where the property and column names
            // differ.
            this.Property(t => t.FactuurTelefoonThuis).HasColumnName("FactuurTelefoonThuis");
        }
    }
}

/*
 * Maps EmailTemplate to the table EmailTemplates, whose name differs from the class, and requires
 * each template to reference a Taal through Land. Eight message kinds each get a subject and a
 * body. Each subject is required and capped at 255 characters, and each body is required with no
 * length cap set here.
 */
using System.Data.Entity.ModelConfiguration;

namespace Garrofen.Data.Models.Mapping
{
    public class EmailTemplateMap : EntityTypeConfiguration<EmailTemplate>
    {
        public EmailTemplateMap()
        {
            // Primary Key
            HasKey(t => t.ID);

            // Properties
            this.Property(t => t.ReserveringOnderwerp)
                .IsRequired()
                .HasMaxLength(255);

            // The bodies have IsRequired but no HasMaxLength, so the model puts no length limit on
            // them.
            this.Property(t => t.ReserveringTekst)
                .IsRequired();

            this.Property(t => t.FactuurOnderwerp)
                .IsRequired()
                .HasMaxLength(255);

            this.Property(t => t.FactuurTekst)
                .IsRequired();

            this.Property(t => t.BevestigingOnderwerp)
                .IsRequired()
                .HasMaxLength(255);

            this.Property(t => t.BevestigingTekst)
                .IsRequired();

            this.Property(t => t.AnnuleringOnderwerp)
                .IsRequired()
                .HasMaxLength(255);

            this.Property(t => t.AnnuleringTekst)
                .IsRequired();

            this.Property(t => t.OnlineOnderwerp)
                .IsRequired()
                .HasMaxLength(255);

            // The later bodies spell their names with Text rather than Tekst, and the column
            // strings below copy each spelling exactly, so renaming a column means editing its
            // string there.
            this.Property(t => t.OnlineText)
                .IsRequired();

            this.Property(t => t.OrderOnderwerp)
                .IsRequired()
                .HasMaxLength(255);

            this.Property(t => t.OrderText)
                .IsRequired();

            this.Property(t => t.ExtraFactuurOnderwerp)
                .IsRequired()
                .HasMaxLength(255);

            this.Property(t => t.ExtraFactuurText)
                .IsRequired();

            // Table & Column Mappings
            this.ToTable("EmailTemplates");
            // The explicit HasColumnName calls pin each column name, so renaming a property in
            // code does not change the column it reads and writes.
            this.Property(t => t.ID).HasColumnName("ID");
            // Land is the foreign key for the required Taal relationship configured below, so it
            // cannot be null.
            this.Property(t => t.Land).HasColumnName("Land");
            this.Property(t => t.ReserveringOnderwerp).HasColumnName("ReserveringOnderwerp");
            this.Property(t => t.ReserveringTekst).HasColumnName("ReserveringTekst");
            this.Property(t => t.FactuurOnderwerp).HasColumnName("FactuurOnderwerp");
            this.Property(t => t.FactuurTekst).HasColumnName("FactuurTekst");
            this.Property(t => t.BevestigingOnderwerp).HasColumnName("BevestigingOnderwerp");
            this.Property(t => t.BevestigingTekst).HasColumnName("BevestigingTekst");
            this.Property(t => t.AnnuleringOnderwerp).HasColumnName("AnnuleringOnderwerp");
            this.Property(t => t.AnnuleringTekst).HasColumnName("AnnuleringTekst");
            this.Property(t => t.OnlineOnderwerp).HasColumnName("OnlineOnderwerp");
            this.Property(t => t.OnlineText).HasColumnName("OnlineText");
            this.Property(t => t.OrderOnderwerp).HasColumnName("OrderOnderwerp");
            this.Property(t => t.OrderText).HasColumnName("OrderText");
            this.Property(t => t.ExtraFactuurOnderwerp).HasColumnName("ExtraFactuurOnderwerp");
            this.Property(t => t.ExtraFactuurText).HasColumnName("ExtraFactuurText");

            // Relationships
            this.HasRequired(t => t.Taal)
                .WithMany(t => t.EmailTemplates)
                .HasForeignKey(d => d.Land);
        }
    }
}

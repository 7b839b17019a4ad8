/*
 * Maps AccommodatieChannelSetting to its table with explicit column names. It ties each setting to
 * one Accommodatie through AccommodatieID, and the related Accommodatie lists its settings in the
 * AccommodatieChannelSettings collection.
 */
using System.Data.Entity.ModelConfiguration;

namespace Garrofen.Data.Models.Mapping
{
    public class AccommodatieChannelSettingsMap : EntityTypeConfiguration<AccommodatieChannelSetting>
    {
        public AccommodatieChannelSettingsMap()
        {
            // Primary Key
            HasKey(t => t.ID);

            // Table & Column Mappings
            ToTable("AccommodatieChannelSetting");
            // Every property is mapped to a column of the same name, so renaming a property here
            // leaves the database schema unchanged.
            Property(t => t.ID).HasColumnName("ID");
            Property(t => t.AccommodatieID).HasColumnName("AccommodatieID");
            Property(t => t.ChannelType).HasColumnName("ChannelType");
            Property(t => t.ChannelAccommodatieIdentifier).HasColumnName("ChannelAccommodatieIdentifier");
            Property(t => t.Toeslag).HasColumnName("Toeslag");
            // Toeslag and ToeslagIsPercentage are separate columns, and this mapping sets no
            // constraint between them.
            Property(t => t.ToeslagIsPercentage).HasColumnName("ToeslagIsPercentage");
            Property(t => t.ChannelPriceType).HasColumnName("ChannelPriceType");
            Property(t => t.ChannelRateCode).HasColumnName("ChannelRateCode");

            // Relationships
            this.HasRequired(t => t.Accommodatie)
                .WithMany(t => t.AccommodatieChannelSettings)
                .HasForeignKey(d => d.AccommodatieID);

        }
    }
}

/*
 * Maps RateplanChannelSetting to its table with explicit column names. Each setting belongs to one
 * Rateplan through RateplanID and appears in that Rateplan's RateplanChannelSettings collection.
 */
using System.Data.Entity.ModelConfiguration;

namespace Garrofen.Data.Models.Mapping
{
    public class RateplanChannelSettingsMap : EntityTypeConfiguration<RateplanChannelSetting>
    {
        public RateplanChannelSettingsMap()
        {
            // Primary Key
            HasKey(t => t.ID);

            // Table & Column Mappings
            ToTable("RateplanChannelSetting");
            Property(t => t.ID).HasColumnName("ID");
            // RateplanID is the foreign key of the required relationship below, so it must match
            // an existing Rateplan when saved.
            Property(t => t.RateplanID).HasColumnName("RateplanID");
            Property(t => t.ChannelType).HasColumnName("ChannelType");
            Property(t => t.ChannelRateCode).HasColumnName("ChannelRateCode");

            // Relationships
            this.HasRequired(t => t.Rateplan)
                .WithMany(t => t.RateplanChannelSettings)
                .HasForeignKey(d => d.RateplanID);

        }
    }
}

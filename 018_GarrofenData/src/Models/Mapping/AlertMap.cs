/*
 * Maps the Alert entity from the Garrofen.Models namespace to the Alert table. Four of its columns
 * are NOT NULL, and only DeletedOn may be empty.
 */
using System.Data.Entity.ModelConfiguration;

namespace Garrofen.Data.Models.Mapping
{
    public class AlertMap : EntityTypeConfiguration<Garrofen.Models.Alert>
    {
        public AlertMap()
        {
            // Primary Key
            HasKey(t => t.ID);

            // Table & Column Mappings
            ToTable("Alert");
            Property(t => t.ID).HasColumnName("ID");
            Property(t => t.AlertType).IsRequired().HasColumnName("AlertType");
            Property(t => t.ObjectID).IsRequired().HasColumnName("ObjectID");
            Property(t => t.Message).IsRequired().HasColumnName("Message");
            Property(t => t.CreatedOn).IsRequired().HasColumnName("CreatedOn");
            // DeletedOn is not marked required, unlike the four properties above, so a null value
            // is accepted here.
            Property(t => t.DeletedOn).HasColumnName("DeletedOn");
        }
    }
}

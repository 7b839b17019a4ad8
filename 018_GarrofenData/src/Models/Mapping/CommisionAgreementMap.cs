/*
 * Maps CommisionAgreement from the Garrofen.Models namespace to table CommisionAgreement with ID
 * as key; its columns follow Code First conventions.
 */
using Garrofen.Models;
using System.Data.Entity.ModelConfiguration;

namespace Garrofen.Data.Models.Mapping
{
    public class CommisionAgreementMap : EntityTypeConfiguration<CommisionAgreement>
    {
        public CommisionAgreementMap()
        {
            // Primary Key
            HasKey(t => t.ID);

            // Table & Column Mappings
            this.ToTable("CommisionAgreement");
        }
    }
}

/*
 * Maps Account to the Account table keyed on ID, and leaves every other column to Entity
 * Framework's naming conventions.
 */
using System.Data.Entity.ModelConfiguration;

namespace Garrofen.Data.Models.Mapping
{
    public class AccountMap : EntityTypeConfiguration<Account>
    {
        public AccountMap()
        {
            // Primary Key
            HasKey(t => t.ID);
			
            // Table & Column Mappings
            ToTable("Account");
        }
    }
}

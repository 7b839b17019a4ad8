/*
 * Sets ID as the key of PrintField; table and column names follow Entity Framework conventions.
 */
using System.Data.Entity.ModelConfiguration;

namespace Garrofen.Data.Models.Mapping
{
    public class PrintFieldMap : EntityTypeConfiguration<PrintField>
    {
        public PrintFieldMap()
        {
            // Primary Key
            HasKey(t => t.ID);
        }
    }
}

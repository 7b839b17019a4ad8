/*
 * Maps GeneratedDocument to its table keyed on ID; the class is internal, so only code in this
 * assembly can use it.
 */
using System.Data.Entity.ModelConfiguration;

namespace Garrofen.Data.Models.Mapping
{
    internal class GeneratedDocumentMap : EntityTypeConfiguration<GeneratedDocument>
    {
        public GeneratedDocumentMap ()
        {
            // Primary Key
            HasKey(t => t.ID);

            // Table & Column Mappings
            ToTable("GeneratedDocument");
		}
    }
}

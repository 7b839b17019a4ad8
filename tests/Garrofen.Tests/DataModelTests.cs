/*
 * Builds and compiles GarrofenContext's model from its OnModelCreating without a database, so a
 * broken mapping fails this test.
 */
using System.Data.Entity;
using System.Data.Entity.Infrastructure;
using System.Linq;
using Garrofen.Data.Models;
using Xunit;

namespace Garrofen.Tests
{
    public class DataModelTests
    {
        // Runs GarrofenContext's own model configuration without a database.
        [DbConfigurationType(typeof(MyConfiguration))]
        private class ModelOnly : GarrofenContext
        {
            public ModelOnly() : base("Data Source=none") { }
            public DbCompiledModel Compile()
            {
                var builder = new DbModelBuilder();
                OnModelCreating(builder);
                // Naming the provider and manifest token lets EF build the model without opening a
                // connection, so the data source in the constructor is never used.
                return builder.Build(new DbProviderInfo("System.Data.SqlClient", "2008")).Compile();
            }
        }

        [Fact]
        public void GarrofenContextModelBuildsWithAllMaps()
        {
            using (var ctx = new ModelOnly())
                Assert.NotNull(ctx.Compile());
        }
    }
}

/*
 * Entity Framework configuration registering GarrofenExecutionStrategy, at most five retries and
 * five seconds' delay, for the SqlClient provider.
 */
using System.Data.Entity;
using System.Data.Entity.SqlServer;

namespace Garrofen.Data.Models
{
    public class MyConfiguration : DbConfiguration
    {

        public MyConfiguration()
        {

            SetExecutionStrategy(
              "System.Data.SqlClient",
              () => new GarrofenExecutionStrategy(5, System.TimeSpan.FromSeconds(5)));

        }


    }
}

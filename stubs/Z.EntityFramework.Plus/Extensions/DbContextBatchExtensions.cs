// Stand-in for Z.EntityFramework.Plus / Z.EntityFramework.Extensions (not served): the called members, done with Entity Framework 6 itself.
using System.Data.Entity;
using System.Threading.Tasks;

namespace Z.EntityFramework.Extensions
{
    public static class DbContextBatchExtensions
    {
        /// <summary>Saves all changes of the context in one call (EF6 SaveChanges, one transaction).</summary>
        public static int BatchSaveChanges(this DbContext context) => context.SaveChanges();
        public static Task<int> BatchSaveChangesAsync(this DbContext context) => context.SaveChangesAsync();
    }
}

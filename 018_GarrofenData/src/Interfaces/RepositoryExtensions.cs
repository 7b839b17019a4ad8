using System.Data.Entity;
using System.Threading.Tasks;
using Garrofen.Data.Models;

namespace Garrofen.Data.Interfaces
{
    public static class RepositoryExtensions
    {
        /// <summary>The settings row (the table holds one).</summary>
        public static Task<Instelling> GetInstellingAsync(this IRepository<Instelling> repository)
        {
            return repository.FirstOrDefaultAsync();
        }

        /// <summary>The online settings row (the table holds one).</summary>
        public static Task<InstellingenOnline> GetInstellingOnlineAsync(this IRepository<InstellingenOnline> repository)
        {
            return repository.FirstOrDefaultAsync();
        }
    }
}

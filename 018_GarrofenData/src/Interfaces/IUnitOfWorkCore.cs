using System.Threading.Tasks;

namespace Garrofen.Data.Interfaces
{
    /// <summary>
    /// A unit of work that its user saves itself.
    /// </summary>
    public interface IUnitOfWorkCore : IUnitOfWork
    {
        Task<int> SaveChangesAsync();
    }
}

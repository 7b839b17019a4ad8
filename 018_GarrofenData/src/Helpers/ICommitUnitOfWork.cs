using System.Threading.Tasks;

namespace Garrofen.Data.Helpers
{
    /// <summary>
    /// Saves the container's shared unit of work; given to handlers that only read through
    /// IUnitOfWork and leave the saving to one place.
    /// </summary>
    public interface ICommitUnitOfWork
    {
        Task<int> CommitAsync();
    }
}

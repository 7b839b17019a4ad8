/*
 * Declares one parameterless asynchronous Sync operation; unlike the other disposable contracts
 * here, this one does not extend IDisposable.
 */
using System.Threading.Tasks;

namespace Garrofen.Business.Interfaces
{
    public interface ILegionellaDossierController
    {
        Task Sync();
    }
}

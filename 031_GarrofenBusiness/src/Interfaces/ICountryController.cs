/*
 * Declares a disposable contract for looking up Land records, naming the types by their full
 * namespace because the file has no using for them.
 */
using System;
using System.Threading.Tasks;

namespace Garrofen.Business.Interfaces
{
    public interface ICountryController: IDisposable
    {
        Task<System.Collections.Generic.List<Garrofen.Data.Models.Land>> AllCountries();
        Task<Garrofen.Data.Models.Land> FetchById(int id);
        Task<Garrofen.Data.Models.Land> FetchByName(string name);
        /// <summary>
        /// The parameter is called name even though this lookup goes by code.
        /// </summary>
        Task<Garrofen.Data.Models.Land> FetchByCode(string name);
        /// <summary>
        /// Only the two-character code lookup has both an async and a synchronous form.
        /// </summary>
        Task<Garrofen.Data.Models.Land> FetchByTwoCharacterCodeAsync(string name);
        Garrofen.Data.Models.Land FetchByTwoCharacterCode(string name);
    }
}

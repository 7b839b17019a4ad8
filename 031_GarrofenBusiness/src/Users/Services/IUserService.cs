/*
 * Reads Gebruiker records by username or all together, reads the Recht entries for a user id and
 * adds a Recht; only adding is synchronous.
 */
using System.Collections.Generic;
using System.Threading.Tasks;
using Garrofen.Data.Models;

namespace Garrofen.Business.Users.Services
{
    public interface IUserService
    {
        Task<Gebruiker> GetGebruikerByUsernameAsync(string username);
        Task<IEnumerable<Recht>> GetGebruikerRechtenByUserID(int userID);
        void AddGebruikerRecht(Recht recht);
        Task<IEnumerable<Gebruiker>> GetAll();
    }
}

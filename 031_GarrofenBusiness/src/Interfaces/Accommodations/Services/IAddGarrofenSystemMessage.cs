/*
 * Records one GarrofenSystemMessage about the object given by BusinessType and objectId, with a
 * nullable userId and extra text, either blocking or as a Task.
 */
using System.Threading.Tasks;
using Garrofen.Data.Models;

namespace Garrofen.Business.Interfaces.Accommodations.Services
{
    public interface IAddGarrofenSystemMessage
    {
        void AddMessage(int? userId, BusinessType businesstype, int objectId, GarrofenSystemMessage message, string extraInfo);
        Task AddMessageAsync(int? userId, BusinessType businesstype, int objectId, GarrofenSystemMessage message, string extraInfo);
    }
}

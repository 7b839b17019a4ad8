using System;
using System.Threading.Tasks;
using Garrofen.Business.Interfaces;
using Garrofen.Data.Models;

namespace Garrofen.Business
{
    /// <summary>
    /// Checks a change made to a reservation from outside the program (a channel): a blocked
    /// reservation (Geblokkeerd, no longer to be edited) may not be changed.
    /// </summary>
    public class CheckMutationPermissionController
    {
        public Task CheckPermission(Reservering reservering, string mutation, ISettingsController settingsController)
        {
            if (reservering.Geblokkeerd)
                throw new InvalidOperationException($"{mutation}: reservering {reservering.Reserveringnummer} is geblokkeerd en mag niet meer gewijzigd worden.");
            return Task.CompletedTask;
        }
    }
}

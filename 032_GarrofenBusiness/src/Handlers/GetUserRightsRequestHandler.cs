/*
 * Builds the rights result for an account name. It loads the non-deleted user with that name and
 * that user's rights rows, or falls back to the user named "Beheerder" when there is no match.
 */
using Garrofen.Business.Helpers;
using Garrofen.Business.Interfaces.Models;
using Garrofen.Business.Requests;
using Garrofen.Data.Interfaces;
using Garrofen.Messaging.Interfaces;
using System;
using System.Data.Entity;
using System.Linq;
using System.Threading.Tasks;
using Garrofen.Data.Models;
using ServiceStack.Logging;
using Garrofen.Shared;

namespace Garrofen.Business.Handlers
{
    public class GetUserRightsRequestHandler : IHandleAsync<GetUserRightsRequest, UserRightDto>
    {
        private readonly IUnitOfWork _unitOfWork;
        private readonly ILog _log;

        public GetUserRightsRequestHandler(IUnitOfWork unitOfWork)
        {
            _unitOfWork = unitOfWork;
            _log = LogManager.GetLogger(GetType());
        }

        public async Task<UserRightDto> Handle(GetUserRightsRequest message)
        {
            _log.Info("GetUserRightsRequestHandler", message);
            // A null IsDeleted marks a live user, and only the first match is used.
            var gebruiker = await _unitOfWork.Gebruiker.AsNoTracking().Where(x => x.GarrofenAccountName == message.GarrofenAccountName && x.IsDeleted == null).FirstOrDefaultAsync();

            if (gebruiker == null)
            {
                var beheerder = await _unitOfWork.Gebruiker.AsNoTracking().Where(x => x.Naam == "Beheerder").FirstOrDefaultAsync();
                if (beheerder == null)
                {
                    // With neither a matching user nor a Beheerder record, the result is V2 for
                    // user 1, with no rights and the default off.
                    return new UserRightDto { UserId = 1, Rechten = null, DefaultValue = false, IsV2 = true };
                }
                // With no matching user, the default is on only when Beheerder's password is null,
                // empty or whitespace.
                bool hasPassword = !beheerder.Wachtwoord.IsNullOrEmptyOrWhiteSpace();
                return new UserRightDto { UserId = 1, Rechten = null, DefaultValue = !hasPassword, IsV2 = false };
            }
            // V2 users with SourceRights take their rights from the user ID stored there, and all
            // other users use their own ID.
            var rights = gebruiker.IsV2 && gebruiker.SourceRights != null
                ? await _unitOfWork.Recht.AsNoTracking().Where(x => x.Gebruiker == gebruiker.SourceRights.Value).ToListAsync()
                : await _unitOfWork.Recht.AsNoTracking().Where(x => x.Gebruiker == gebruiker.ID).ToListAsync();

            // FriendlyName stays null for the user named Beheerder.
            return new UserRightDto { UserId = gebruiker.ID, Rechten = rights, DefaultValue = gebruiker.NieuweRechtenStandaardAan, FriendlyName = gebruiker.Naam == "Beheerder" ? null : gebruiker.Naam, IsV2 = gebruiker.IsV2 };
        }
    }
}

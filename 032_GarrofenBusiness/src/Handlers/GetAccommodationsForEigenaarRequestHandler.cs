/*
 * Gathers the accommodations an owner may see in the owner environment, widening the owner to
 * every customer record that shares its Openid. It takes the IDs of the owned accommodations and
 * the IDs of the master accommodations in their reservation groups, then dispatches a
 * GetAccommodationsRequest for the union to get fully loaded entities. When a platform key is
 * given, each result gets its park's login name, and its images get account names from OTA_Access.
 * When booking per group is on, each result takes the images of its group's master. Masters serve
 * only as an image source and are dropped unless owned.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Garrofen.Business.Helpers;
using Garrofen.Business.Interfaces.Requests;
using Garrofen.Business.Requests;
using Garrofen.Data.Interfaces;
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;
using ServiceStack.Logging;
using Garrofen.Shared;

namespace Garrofen.Business.Handlers
{
    public class GetAccommodationsForEigenaarRequestHandler : IHandle<GetAccommodationsForEigenaarRequest, List<Accommodatie>>
    {
        private readonly ILog _log;
        private readonly IUnitOfWork _unitOfWork;
        private readonly IDispatcher _dispatcher;

        public GetAccommodationsForEigenaarRequestHandler(IUnitOfWork unitOfWork, IDispatcher dispatcher)
        {
            _dispatcher = dispatcher;
            _unitOfWork = unitOfWork;
            _log = LogManager.GetLogger(GetType());
        }

        public List<Accommodatie> Handle(GetAccommodationsForEigenaarRequest message)
        {
            _log.Info("GetAccommodationsForEigenaarRequestHandler", message);
            // An owner of 0 returns an empty list at once, with no database query.
            if (message.Eigenaar == 0)
            {
                return new List<Accommodatie>();
            }
            var ownerIds = new List<int>();


            // Customers that share the same non-blank Openid count as one owner. For example,
            // customers 5 and 9 with equal Openid values give ownerIds [5, 9]. Without an Openid,
            // only the given ID is used.
            var openId = _unitOfWork.Klant.FindWhere(k => k.ID == message.Eigenaar).Select(k => k.Openid).FirstOrDefault();
            if (!openId.IsNullOrEmptyOrWhiteSpace())
            {
                ownerIds = _unitOfWork.Klant.FindWhere(k => openId == k.Openid).Select(k => k.ID).ToList();
            }
            else
            {
                ownerIds.Add(message.Eigenaar);
            }
            
            // BoekenPerGroep is read from the first settings row. With no settings row it defaults
            // to false, so images are not copied.
            var boekenPerGroep = _unitOfWork.Instelling.FindAll().Select(i => i.BoekenPerGroep).FirstOrDefault();

            var ownerss = _unitOfWork.Accommodatie.AsNoTracking().Where(a => a.IsDeleted == null && a.BeschikbaarInEigenarenOmgeving == true && a.Eigenaar != null && ownerIds.Contains(a.Eigenaar.Value)).Select(a => new
            {
                a.ID,
                a.ReserveringGroepID
            }).ToArray();
            if (ownerss.Length == 0)
            {
                return new List<Accommodatie>();
            }
            var ownerids = ownerss.Select(a => a.ID).ToArray();
            var groupIds = ownerss.Select(a => a.ReserveringGroepID).ToArray();
            // Masters of the owned groups are loaded even when another owner holds them, so their
            // images are present in accs for the copy below.
            var accommodaties =
_unitOfWork.Accommodatie.AsNoTracking().Where(a =>
            groupIds.Contains(a.ReserveringGroepID) && a.IsMaster
            ).Select(a => a.ID).ToArray();

            var accs = _dispatcher.DispatchWithResult(new GetAccommodationsRequest(ownerids.Union(accommodaties).ToArray(),0, false, true, false, null, true, true, 10,message.PlatformKey)).Item1;
            var parks = _unitOfWork.Park.FindWhere(p => p.GarrofenPlatformLoginAPIKey == message.PlatformKey).Select(p => new { p.ID, p.GarrofenPlatformLoginName,p.Name }).ToDictionary(p => p.ID);
            var otaList = _unitOfWork.OTA_Access.FindAll().ToDictionary(a => a.ParkID);
            foreach (var acc in accs)
            {
                if (!string.IsNullOrWhiteSpace(message.PlatformKey))
                {
                    acc.ParkApiKey = !parks.ContainsKey(acc.ParkID!.Value)
                        ? ""
                        : parks[acc.ParkID!.Value].GarrofenPlatformLoginName;
                }
                if (boekenPerGroep)
                {
                    var firstMasterAccommodation = accs.Where(o => o.ReserveringGroepID == acc.ReserveringGroepID && o.IsMaster).FirstOrDefault();
                    if (firstMasterAccommodation != null)
                        acc.AccommodatieAfbeelding = firstMasterAccommodation.AccommodatieAfbeelding;
                }
                if (!string.IsNullOrWhiteSpace(message.PlatformKey))
                {
                    foreach (var item in acc.AccommodatieAfbeelding)
                    {
                        item.AccountName = !parks.ContainsKey(acc.ParkID!.Value) ? "" : otaList[parks[acc.ParkID!.Value].ID].LoginName;
                        // With a platform key, each image ID is replaced by its OriginalId.
                        item.ID = item.OriginalId;
                    }
                }
            }
            return accs.Where(o => ownerids.Contains(o.ID)).ToList();
        }
    }
}

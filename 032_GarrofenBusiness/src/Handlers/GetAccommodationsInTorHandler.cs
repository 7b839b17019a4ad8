using Garrofen.Business.Interfaces.Requests;
using Garrofen.Data.Gateways;
using Garrofen.Dto.TOR;
using Garrofen.Messaging.Interfaces;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Threading.Tasks;
using TorClasses;

namespace Garrofen.Business.Handlers
{
    /// <summary>
    /// Lists a tour operator's partners for the first storage entry of the database that has TOR
    /// codes set.
    /// </summary>
    public class GetAccommodationsInTorHandler : IHandleAsync<GetAccommodationsInTorRequest, List<Partner>>
    {
        public async Task<List<Partner>> Handle(GetAccommodationsInTorRequest message)
        {
            try
            {
                // Several entries may share the database; only the first one with TorCodes is
                // used, and the method returns from inside the loop.
                var dbInstellingen = StorageGateway.GetQueryable().Where(a => a.Database == message.Database).ToList();

                foreach (var db in dbInstellingen)
                {
                    if (!string.IsNullOrWhiteSpace(db.TorCodes))
                    {
                        // TorCodes is comma-separated. For "A1:P7,P9" the codes sent become P7 and
                        // P9. Entries are not trimmed, and blank ones are kept.
                        var torList = db.TorCodes.Split(',');
                        List<string> codes = new List<string>();
                        foreach (var tor in torList)
                        {
                            // If there is a : then it is a mapping between unit codes in garrofen and partner codes at tor
                            // we only want to retrieve the tor part
                            if (tor.Contains(":"))
                                // Use the tor part
                                codes.Add(tor.Split(':')[1]);
                            else
                                // Just use the tor code because there is no mapping
                                codes.Add(tor);
                        }
                        var response = await TorHelperControllerV3.GetPartners(message.TorType, [.. codes]);
                        return response;
                    }
                }

                return [];
            }
            catch
            {
                return [];
            }


        }
    }
}

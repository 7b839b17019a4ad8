/*
 * Pushes prices to a channel: plain rates, LOS records from rate info and BoekTabel rows over a
 * minpersons to maxpersons range, and a promotion (Actie), which returns a string.
 */
using Garrofen.Data.Models;
using Garrofen.Shared;
using Rateplan = Garrofen.Data.Models.Rateplan;
using System.Collections.Generic;
using System.Threading.Tasks;

namespace Garrofen.Gateways.Interfaces.ChannelManagers
{
    public interface IUpdateRatesGateway
    {
        Task SendAsync(IEnumerable<RateBase> rates);
        Task SendLosRecords(List<RateInfo> rateInfos, List<BoekTabel> prices, int minpersons, int maxpersons);
        Task<string> SendPromotion(Actie actie, List<AccommodatieChannelSetting> accommodatiesettings, List<Rateplan> rateplans);
    }
}

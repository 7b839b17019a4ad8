using System;
using System.Data.Entity;
using System.Linq;
using System.Threading.Tasks;
using Garrofen.Business.Interfaces;
using Garrofen.Business.Interfaces.Helpers;
using Garrofen.Data.Interfaces;
using Garrofen.Models.Commands;

namespace Garrofen.Business
{
    /// <summary>
    /// Channel updates whose queue message never went out (UpdateChannelsHelper stores the record, then
    /// swallows a failed delivery: never tried, not successful) are delivered again, when made in the
    /// last day and not just now (index ixUpdateChannelsRecentReservations: RetryCount, Success, CreatedOn).
    /// </summary>
    public class HaveRecentReservations : IHaveRecentReservations
    {
        private readonly IUnitOfWork _unitOfWork;
        private readonly IDeliverQueueCommand _commandDeliverer;

        public HaveRecentReservations(IUnitOfWork unitOfWork, IDeliverQueueCommand commandDeliverer)
        {
            _unitOfWork = unitOfWork;
            _commandDeliverer = commandDeliverer;
        }

        public async Task QueueSkippedRecentReservations()
        {
            DateTime dayAgo = DateTime.Now.AddDays(-1), justNow = DateTime.Now.AddMinutes(-10);
            var ids = await _unitOfWork.UpdateChannels.FindWhere(u => u.RetryCount == 0 && !u.Success && u.CreatedOn > dayAgo && u.CreatedOn < justNow).Select(u => u.ID).ToListAsync();
            if (ids.Any()) await _commandDeliverer.DeliverMessageAsync(new ChannelManagerUpdateIdsCommand(ids));
        }

        public void Dispose() => _unitOfWork.Dispose();
    }
}

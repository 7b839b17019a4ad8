using System.ComponentModel.DataAnnotations;

namespace Garrofen.Gateways.Interfaces
{
    public enum ChannelReservationStatus
    {
        [Display(Name = "Confirmed")]
        Confirmed,
        [Display(Name = "Modified")]
        Modified,
        [Display(Name = "Cancelled")]
        Cancelled,
        /// <summary>
        /// These two values have no Display name, unlike the channel-sent states above.
        /// </summary>
        FailedProcessCheck,
        FailedProcessSeen
    }
}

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
        FailedProcessSeen,
        /// <summary>
        /// Other names, as the channel mappers write them: a new booking arrives confirmed, an
        /// alteration (Airbnb's "Complete") is a modification.
        /// </summary>
        New = Confirmed,
        NEW = Confirmed,
        NewReservation = Confirmed,
        Create = Confirmed,
        Modify = Modified,
        Complete = Modified,
        Cancel = Cancelled,
        Cancellation = Cancelled,
        /// <summary>
        /// Statuses of their own: an import that failed, and a booking only requested (not yet
        /// accepted).
        /// </summary>
        Failed = 5,
        Requested = 6
    }
}

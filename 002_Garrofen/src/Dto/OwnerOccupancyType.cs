using System.Runtime.Serialization;

namespace Garrofen.Dto
{
    /// <summary>
    /// Explicit numbers keep stored values stable; the comments describe what each state blocks in
    /// the calendar.
    /// </summary>
    [DataContract]
    public enum OwnerOccupancyType
    {
        /// <summary>
        /// When the local owner of the accommodation is renting it out, no data
        /// has been entered in this table, because we don't need to block the 
        /// time for that accommodation in the calendar. Because when the 
        /// accommodation is rented out, the management software has automatically
        /// updated the 'Period' of the accommodation that is is occupied during
        /// the rental
        /// </summary>
        [EnumMember]
        Occupied = 0,
        /// <summary>
        /// The owner is using the accommodation for his own usage. 
        /// We have to block the time in the calender, to prevent being rented out 
        /// during his own occupancy
        /// </summary>
        [EnumMember]
        Ownbooking = 1,
        /// <summary>
        /// The accommodation is blocked for rental for some reason 
        /// (maintenance for instance)
        /// We will use this OwnerOccupancy for that
        /// </summary>
        [EnumMember]
        Blocked = 2,
        /// <summary>
        /// Free is the only state here that marks the period as available rather than taken.
        /// </summary>
        [EnumMember]
        Free = 3
    }
}

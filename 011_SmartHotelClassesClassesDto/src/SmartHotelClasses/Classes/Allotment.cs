using Garrofen.Shared;

namespace SmartHotelClasses.Classes
{
    /// <summary>
    /// Availability of one SmartHOTEL room type (Id) for a period, as the availability pushes take it.
    /// </summary>
    public class Allotment : AllotmentBase
    {
    }
}

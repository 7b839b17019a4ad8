/*
 * Finds which of a given set of accommodations are free for a stay and ranks them. A block query
 * first drops accommodations with an overlapping blocking. Booked periods from two weeks before
 * arrival to two weeks after departure then drop overlapping bookings and score how tightly the
 * stay fills the gaps around it. The services come from a private child container, and Dispose
 * releases them together with that container.
 */
using System;
using System.Collections.Generic;
using System.Data.Entity;
using System.Linq;
using System.Threading.Tasks;
using Garrofen.Business.Interfaces;
using Garrofen.Data.Models;
using Nager.Date;
using Unity;

namespace Garrofen.Business.Services;

public partial class ProvideFreeAccommodation : IProvideFreeAccommodation
  {
    private readonly IBookingPeriodController _bookingperiodController;
    private readonly Data.Interfaces.IUnitOfWork _unitOfWork;
    private readonly IUnityContainer _childcontainer;

    /// <summary>
    /// Each instance creates its own child container and resolves its controller and unit of work
    /// there. Dispose must be called to release all three.
    /// </summary>
    public ProvideFreeAccommodation(IUnityContainer container)
    {
      _childcontainer = container.CreateChildContainer();
      _bookingperiodController = _childcontainer.Resolve<IBookingPeriodController>();
      _unitOfWork = _childcontainer.Resolve<Data.Interfaces.IUnitOfWork>();
    }

    public List<int> GetFreeAccommodationsSynced(List<int> accommodations, DateTime arrival, DateTime Departure)
    {
      return GetAccommodationSorted(accommodations, arrival, Departure);
    }

    public async Task<List<int>> GetFreeAccommodations(List<int> accommodations, DateTime arrival, DateTime Departure)
    {
      var freeAcc = GetAccommodationSorted(accommodations, arrival, Departure);
      
      // The sorting above runs synchronously on the caller's thread; awaiting a zero delay only
      // yields an already completed task.
      await Task.Delay(0);

      return freeAcc;
    }

    /// <summary>
    /// The accommodations that are neither blocked nor booked from arrival to departure, best fit
    /// first: the fewest free days left between this stay and the bookings before and after it
    /// (looked at up to 14 days either side), so the planning keeps few gaps; equal fits keep the
    /// order given.
    /// </summary>
    private List<int> GetAccommodationSorted(List<int> accommodations, DateTime arrival, DateTime departure)
    {
      const int window = 14;
      var free = GetAllNonBlocked(accommodations, arrival, departure);
      // Skipping the booking query when nothing is free avoids a call with an empty id array.
      if (!free.Any())
        return free;
      var booked = _bookingperiodController.GetBookedPeriodsSynced(free.ToArray(), arrival.AddDays(-window), departure.AddDays(window), false, true, false);
      // Overlap uses half-open ranges, so a booking that departs on the arrival day does not
      // exclude the accommodation. Example: the previous booking departs 2 days before arrival and
      // no booking follows within the window, giving a score of 2 + 14 = 16. An accommodation with
      // no neighbours scores 28, so it sorts after.
      return free.Where(a => !booked.Any(b => b.ObjectId == a && b.Arrival < departure && arrival < b.Departure))
        .OrderBy(a => booked.Where(b => b.ObjectId == a && b.Departure <= arrival).Select(b => Math.Min(window, (arrival.Date - b.Departure.Date).Days)).DefaultIfEmpty(window).Min()
                    + booked.Where(b => b.ObjectId == a && b.Arrival >= departure).Select(b => Math.Min(window, (b.Arrival.Date - departure.Date).Days)).DefaultIfEmpty(window).Min())
        .ToList();
    }

    /// <summary>
    /// Picks the country for the holiday lookup from the database name, falling back to the
    /// Netherlands for any name not listed.
    /// </summary>
    private bool IsPublicHoliday(DateTime dateTime)
    {
      switch (_unitOfWork.DatabaseName)
      {
        case "melrevan-berck":
          return DateSystem.IsPublicHoliday(dateTime, CountryCode.FR);
        case "melrevan-eifeler-tor":
          return DateSystem.IsPublicHoliday(dateTime, CountryCode.DE);
        case "melrevan-flaine":
          return DateSystem.IsPublicHoliday(dateTime, CountryCode.FR);
        case "melrevan-vallorcine":
          return DateSystem.IsPublicHoliday(dateTime, CountryCode.FR);
        case "melrevan-resort-costa-blanca":
          return DateSystem.IsPublicHoliday(dateTime, CountryCode.ES);
        case "melrevan-daldavex":
          return DateSystem.IsPublicHoliday(dateTime, CountryCode.AT);
        default:
          return DateSystem.IsPublicHoliday(dateTime, CountryCode.NL);
      }
    }
    
    public int GetFreeAccommodation(List<int> accommodations, DateTime arrival, DateTime Departure)
    {
      var returnAccommodation = 0;
      // All returns true on an empty list too, so an empty or all-zero list gives 0 without
      // querying.
      if (accommodations.All(o => o == 0))
        return returnAccommodation;

      // When nothing is free, FirstOrDefault yields 0, the same value as the early return.
      var acc = GetAccommodationSorted(accommodations, arrival, Departure).FirstOrDefault();

      return acc;
    }

    public List<int> GetAllNonBlocked(List<int> accommodations, DateTime arrival, DateTime departure)
    {
      // Blockings with MetTijd false compare full timestamps; those with MetTijd true compare
      // dates only. With that flag, a blocking ending on the arrival date does not count, because
      // the arrival date is not before it.
      var blocked = _unitOfWork.AccommodatieBlokkering.FindWhere(b => accommodations.Contains(b.Accommodatie) && (
                                                                 //Locked set by the hour, example: lock by the evening (fe. hydro)
                                                                 (b.MetTijd == false && arrival < b.TotEnMet && b.Vanaf < departure) ||
                                                                 //Locked set by date, with the default time to and from not given. Lock entire day
                                                                 (b.MetTijd == true && DbFunctions.TruncateTime(arrival) < DbFunctions.TruncateTime(b.TotEnMet) && DbFunctions.TruncateTime(b.Vanaf) < DbFunctions.TruncateTime(departure))
                                                               ))
                                   .Select(b => b.Accommodatie); ;

      // Input order and duplicates are kept; only ids matched by a blocking are removed.
      var freeAccommodations = accommodations.Where(a => !blocked.Contains(a)).ToList();

      return freeAccommodations;
    }

    /// <summary>
    /// The resolved services are disposed before the child container that created them.
    /// </summary>
    public void Dispose()
    {
        _bookingperiodController.Dispose();
        _unitOfWork.Dispose();
        _childcontainer.Dispose();
    }
  }

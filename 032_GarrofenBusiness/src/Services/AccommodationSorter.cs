/*
 * A mutable record of per-accommodation fit facts: pet count, night count and flags for how a stay
 * sits against neighbouring reservations. Its debugger view shows a compact summary.
 */
using System.Diagnostics;

namespace Garrofen.Business.Services;

/// <summary>
/// Debugger label abbreviations: a is the id, fr fits-between, m min-stay-away, c connected, n
/// nights.
/// </summary>
[DebuggerDisplay("a = {AccommodationID}, fr = {FitsInBetweenReservations}, m = {IsMinStayAwayFromReservation}, c = {IsConnectedToOtherReservation}, n = {NumberOfNights}")]
public class AccommodationSorter
{
  public int AccommodationID { get; set; }
  public int NumberofPets { get; set; }
  public bool FitsInBetweenReservations { get; set; }
  public bool IsConnectedToOtherReservation { get; set; }
  public bool IsNotConnectedToOtherReservationDeparture { get; set; }
  public bool IsNotConnectedToOtherReservationArrival { get; set; }
  public bool IsMinStayAwayFromReservation { get; set; }
  public int NumberOfNights { get; set; }
}

/*
 * Reads ChannelReservation objects asynchronously, either all of them for an integer torType or
 * one chosen by id, torType and partner id.
 */
using System.Collections.Generic;
using System.Threading.Tasks;
using Garrofen.Gateways.Interfaces.ChannelManagers;

namespace Garrofen.Business.Interfaces.Helpers;

public interface IReadTorV3Reservations
{
    Task<List<ChannelReservation>> GetReservations(int torType);
    Task<ChannelReservation> GetReservation(string id, int torType, string partnerId);
}

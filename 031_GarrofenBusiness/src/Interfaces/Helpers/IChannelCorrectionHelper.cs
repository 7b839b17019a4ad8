/*
 * Init takes a Channel, a room code and a date range, and NewAvailability maps one date's current
 * availability to a new int.
 */
using Garrofen.Data;
using Garrofen.Data.Models;
using System;

namespace Garrofen.Business.Interfaces.Helpers
{
    public interface IChannelCorrectionHelper
    {
        void Init(Channel channel, string roomcode, DateTime from, DateTime until);
        int NewAvailability(DateTime dateTime, int currenctAvailability);
    }
}

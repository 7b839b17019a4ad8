/*
 * Reads availability corrections for one channel and room code over a date range into memory, then
 * adds the matching correction to an availability figure. Init must run before NewAvailability,
 * since only Init fills the dictionary that NewAvailability reads.
 */
using System;
using System.Collections.Generic;
using System.Data.Entity;
using System.Linq;
using Garrofen.Business.Interfaces.Helpers;
using Garrofen.Data.Interfaces;
using Garrofen.Data.Models;

namespace Garrofen.Business
{
    public class ChannelCorrectionHelper : IChannelCorrectionHelper
    {
        private readonly IUnitOfWork _unitOfWork;
        private Dictionary<DateTime, int> _corrections;

        public ChannelCorrectionHelper(IUnitOfWork unitOfWork)
        {
            _unitOfWork = unitOfWork;
        }

        public void Init(Channel channel, string roomcode, DateTime from, DateTime until)
        {
            // Dates are compared with the time part stripped, so corrections at any hour on the
            // from and until days are included.
            var query = _unitOfWork.ChannelCorrection.FindWhere(c => c.Channel == channel 
                                                                && c.ChannelAccommodationCode == roomcode 
                                                                && DbFunctions.TruncateTime(c.DateTime) >= DbFunctions.TruncateTime(from) &&
                                                                DbFunctions.TruncateTime(c.DateTime) <= DbFunctions.TruncateTime(until));

            _corrections = query.Select(c => new { c.DateTime, c.AvailabilityCorrection }).ToDictionary(c => c.DateTime, c => c.AvailabilityCorrection);
        }

        public int NewAvailability(DateTime dateTime, int currenctAvailability)
        {
            // Keys keep their full time of day, so the lookup needs an exact match; a missing key
            // leaves correction at 0.
            _corrections.TryGetValue(dateTime, out var correction);

            var newAvailability = currenctAvailability + correction;

            // For example, 3 available with a correction of -5 gives -2, which is raised to 0.
            if(newAvailability < 0)
            {
                newAvailability = 0;
            }

            return newAvailability;
        }
    }
}

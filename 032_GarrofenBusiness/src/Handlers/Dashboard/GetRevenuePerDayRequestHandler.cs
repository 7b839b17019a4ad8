using System;
using System.Collections.Generic;
using System.Data.Entity;
using Garrofen.Business.Interfaces;
using Garrofen.Data.Interfaces;
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;
using ServiceStack;


namespace Garrofen.Business.Handlers.Dashboard
{
    public partial class GetRevenuePerDayRequestHandler : IHandleAsync<GetRevenuePerDayRequest, List<Garrofen.Business.Interfaces.RevenuePerDay>>
    {
        private readonly IUnitOfWork _unitOfWork;

        /// <summary>
        /// Takes the unit of work used to read bookings for revenue figures; no other dependency is
        /// held.
        /// </summary>
        public GetRevenuePerDayRequestHandler(IUnitOfWork unitOfWork)
        {
            _unitOfWork = unitOfWork;

        }
    }
    /// <summary>
    /// Flat row shape with the booking period, cost period, per-line prices and grouping fields
    /// side by side, so one projection can feed per-day aggregation.
    /// </summary>
    class TempOccupancy
    {
        public int ID { get; set;}

        public DateTime Aankomstdatum {  get; set;}

        public DateTime Vertrekdatum { get; set;}

        public int Status { get; set; }

        /// <summary>
        /// Null start and end of the cost period are allowed, so consumers cannot assume every row
        /// carries a cost range.
        /// </summary>
        public DateTime? KostenVanaf { get; set;}
     
        public DateTime? KostenTotEnMet { get; set; }

        public DateTime? Datum { get; set; }

        public int? Reserveringnummer { get; set; }
      
        public decimal? EenheidPrijs { get; set;}

        public decimal PrijsInclusief { get; set;}
        
        public decimal PrijsExclusief { get; set; }

        public RegelSoort RegelSoort { get; set;}

        public bool IsEigenaar { get; set; }
        public string Groep { get; set; }
        public int GroepID { get; set; }
        public int? ObjectId { get; set; }
        public int? CostId { get; set; }
        public int? TouroperatorID { get; set; }
        /// <summary>
        /// Nullable; rows are marked by a date here rather than a flag.
        /// </summary>
        public DateTime? ExludeFromReports { get; set;}
    }
}

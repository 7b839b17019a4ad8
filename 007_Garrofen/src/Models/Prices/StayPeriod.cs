/*
 * A named stay of a fixed number of nights, with its arrival days as DaysOfWeek flags
 * (Friday|Saturday is 48). It links to prices through PriceForStayPeriod and to price layers
 * through StayPeriodForPriceLayer. It has no constructor, so both lists start null.
 */
using Garrofen.Data.Interfaces;
using Garrofen.Data.Models;
using System;
using System.Collections.Generic;

namespace Garrofen.Models.Prices
{
	/// <summary>
	/// Een periode in het prijsbeleid
	/// </summary>
	public class StayPeriod : IBusinessEntity, IDatumtijdLaatstGewijzigd, IIsDeleted
   {
      public int ID { get; set; }

      public DateTime? DatumtijdLaatstGewijzigd { get; set; }
      public string Name { get; set; }
      public int NumberOfNights { get; set; }
      public DaysOfWeek ArrivalDays { get; set; }
      public DateTime? IsDeleted { get; set; }

      public virtual IList<PriceForStayPeriod> PriceForStayPeriods { get; set; }        // Alle opgesplitste prijswaardes.
      public virtual IList<StayPeriodForPriceLayer> StayPeriodForPriceLayers { get; set; }        // Alle gekoppelde prijslagen.
   }
}

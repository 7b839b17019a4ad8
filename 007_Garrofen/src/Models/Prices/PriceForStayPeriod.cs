using Garrofen.Data.Interfaces;
using System.Collections.Generic;

namespace Garrofen.Models.Prices
{
	/// <summary>
	/// Alle prijzen geboekt voor periodes.
	/// </summary>
	public class PriceForStayPeriod : IBusinessEntity
   {
      /// <summary>
      /// The price of one value for one stay period; add-ons can be linked per row.
      /// </summary>
      public int ID { get; set; }

      public int StayPeriodID { get; set; }
      public int PriceValueID { get; set; }                    // FK naar de Waarde van deze prijs.
      /// <summary>
      /// When set, FixedPrice is the price to use instead of the standard price; it is nullable, so
      /// read it with a null check.
      /// </summary>
      public bool IsFixedPrice { get; set; }
      public decimal? FixedPrice { get; set; }                    // Wanneer de prijs afwijkend is van de aflopende standaardprijs, staat het hier.

      public virtual StayPeriod StayPeriod { get; set; }
      public virtual PriceValue PriceValue { get; set; }
      public virtual IList<PriceForStayPeriodAddOn> PriceForPeriodAddOns { get; set; }  // Alle toeslagen.
   }
}

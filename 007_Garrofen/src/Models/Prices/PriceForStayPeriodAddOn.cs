using Garrofen.Data.Interfaces;

namespace Garrofen.Models.Prices
{
	/// <summary>
	/// Toeslag op de periode.
	/// Kruistebel: ene periode kan koppeling hebben met meerdere toeslagen.
	/// </summary>
	public class PriceForStayPeriodAddOn : IBusinessEntity
   {
      /// <summary>
      /// Link row between a stay-period price and an add-on; each row joins one of each.
      /// </summary>
      public int ID { get; set; }
      public int PriceForStayPeriodID { get; set; }
      public int PriceAddOnID { get; set; }

      public virtual PriceForStayPeriod PriceForStayPeriod { get; set; }        // De periode.
      public virtual PriceAddOn PriceAddOn { get; set; }        // Het addOn.
   }
}

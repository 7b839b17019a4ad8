using Garrofen.Data.Interfaces;

namespace Garrofen.Models.Prices
{
	/// <summary>
	/// Toeslag op de waarde.
	/// Kruistebel: ene waarde kan koppeling hebben met meerdere toeslagen.
	/// </summary>
	public class PriceValueAddOn : IBusinessEntity
   {
      /// <summary>
      /// Link row between a price value and an add-on; each row joins one value to one add-on.
      /// </summary>
      public int ID { get; set; }
      public int PriceValueID { get; set; }
      public int PriceAddOnID { get; set; }

      public virtual PriceValue PriceValue { get; set; }        // De waaarde.
      public virtual PriceAddOn PriceAddOn { get; set; }        // Het toeslag.
   }
}

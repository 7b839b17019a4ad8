using Garrofen.Data.Interfaces;

namespace Garrofen.Models.Prices
{
	/// <summary>
	/// Prijsperiode aan prijslaag.
	/// Kruistebel: ene periode kan gekoppeld zijn met meerdere laag en andersom.
	/// </summary>
	public class StayPeriodForPriceLayer : IBusinessEntity
   {
      /// <summary>
      /// Link row between a layer and a stay period; each row joins one layer to one period.
      /// </summary>
      public int ID { get; set; }
      public int PriceLayerID { get; set; }
      public int StayPeriodID { get; set; }

      public virtual PriceLayer PriceLayer { get; set; }        // De laag.
      public virtual StayPeriod StayPeriod { get; set; }        // De periode.
   }
}

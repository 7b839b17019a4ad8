using Garrofen.Data.Interfaces;

namespace Garrofen.Models.Prices
{
	/// <summary>
	/// Toeslag op de definitie.
	/// Kruistebel: ene definitie kan koppeling hebben met meerdere toeslagen.
	/// </summary>
	public class PriceDefinitionAddOn : IBusinessEntity
   {
      /// <summary>
      /// Link row between a definition and an add-on; each row joins one definition to one add-on.
      /// </summary>
      public int ID { get; set; }
      public int PriceDefinitionID { get; set; }
      public int PriceAddOnID { get; set; }

      public virtual PriceDefinition PriceDefinition { get; set; }        // De definitie.
      public virtual PriceAddOn PriceAddOn { get; set; }        // Het toeslag.
   }
}

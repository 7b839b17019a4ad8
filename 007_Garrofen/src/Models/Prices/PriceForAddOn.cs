using Garrofen.Data.Interfaces;
using System;

namespace Garrofen.Models.Prices
{
	/// <summary>
	/// Toeslag op het object.
	/// Kruistebel: ene Object kan koppeling hebben met meerdere toeslagen.
	/// </summary>
	public class PriceForAddOn : IBusinessEntity
   {
      /// <summary>
      /// Link row between a priced object and an add-on; each row joins one of each.
      /// </summary>
      public int ID { get; set; }
      public int PriceForID { get; set; }
      public int PriceAddOnID { get; set; }

      public virtual PriceFor PriceFor { get; set; }        // Het object.
      public virtual PriceAddOn PriceAddOn { get; set; }        // Het addOn.
   }
}

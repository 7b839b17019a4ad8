/*
 * A From and Until date range belonging to one price definition through PriceDefinitionID.
 */
using Garrofen.Data.Interfaces;
using System;

namespace Garrofen.Models.Prices
{
	public class PricePeriod : IBusinessEntity
   {
      public int ID { get; set; }

      public int PriceDefinitionID { get; set; }
      public DateTime From { get; set; }
      public DateTime Until { get; set; }


      public virtual PriceDefinition PriceDefinition { get; set; }
   }
}

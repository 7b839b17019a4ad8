/*
 * A named, coloured price layer with a sort order, grouping price definitions and, through
 * StayPeriodForPriceLayer, stay periods. The constructor only creates the definition list, so
 * StayPeriodForPriceLayers starts null.
 */
using Garrofen.Data.Interfaces;
using System;
using System.Collections.Generic;

namespace Garrofen.Models.Prices
{
	public class PriceLayer : IBusinessEntity, IDatumtijdLaatstGewijzigd, IIsDeleted
   {
      public PriceLayer()
      {
         this.PriceDefinition = new List<PriceDefinition>();
      }

      public int ID { get; set; }
      public string Color { get; set; }
      public DateTime? DatumtijdLaatstGewijzigd { get; set; }
      public string Name { get; set; }
      public int SortOrder { get; set; }
      public DateTime? IsDeleted { get; set; }

      //overige
      public int? AccommodationId { get; set; }
      public virtual IList<PriceDefinition> PriceDefinition { get; set; }
      public virtual IList<StayPeriodForPriceLayer> StayPeriodForPriceLayers { get; set; }
   }
}

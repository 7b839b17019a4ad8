/*
 * A named price definition inside one price layer, with its values, restrictions, the business
 * objects it is for, its date periods and surcharge links. The constructor gives each of these
 * collections an empty list, so callers can add to them without null checks.
 */
using Garrofen.Data.Interfaces;
using System;
using System.Collections.Generic;

namespace Garrofen.Models.Prices
{
	public class PriceDefinition : IBusinessEntity, IDatumtijdLaatstGewijzigd, IIsDeleted
   {
      public PriceDefinition()
      {
			PriceDefinitionAddOns = new List<PriceDefinitionAddOn>();
         PriceValues = new List<PriceValue>();
         PriceRestrictions = new List<PriceRestriction>();
         this.PriceFor = new List<PriceFor>();
         PricePeriods = new List<PricePeriod>();
      }

      public int ID { get; set; }

      public DateTime? DatumtijdLaatstGewijzigd { get; set; }
      public DateTime? IsDeleted { get; set; }
      /// <summary>
      /// Not nullable, so each definition belongs to exactly one PriceLayer.
      /// </summary>
      public int PriceLayerID { get; set; }
      public int? SourcePriceDefinitionID { get; set; }
      public string Name { get; set; }

      public virtual IList<PriceDefinitionAddOn> PriceDefinitionAddOns { get; set; }
      public virtual IList<PriceValue> PriceValues { get; set; }
      public virtual IList<PriceRestriction> PriceRestrictions { get; set; }
      public virtual IList<PriceFor> PriceFor { get; set; }
      public virtual IList<PricePeriod> PricePeriods { get; set; }
      public virtual PriceLayer PriceLayer { get; set; }
   }
}

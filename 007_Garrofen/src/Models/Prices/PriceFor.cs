using Garrofen.Data.Interfaces;
using Garrofen.Data.Models;
using System;
using System.Collections.Generic;
using System.ComponentModel.DataAnnotations.Schema;

namespace Garrofen.Models.Prices
{
	/// <summary>
	/// Voor welk object deze prijsdedifinitie geldt.
	/// </summary>
	public class PriceFor : IBusinessEntity
   {
      /// <summary>
      /// Joins a price definition to an object in another part of the system, named by BusinessID
      /// and BusinessType.
      /// </summary>
      public int ID { get; set; }
      /// <summary>
      /// Not stored in the database; it is only filled for display.
      /// </summary>
      [NotMapped]
      public string Name { get; set; }
      public int BusinessID { get; set; }                       // Koppeling naar een andere applicatie met een ID.
      public BusinessType BusinessType { get; set; }                       // Type van dit (andere applicatie) object.
      public int PriceDefinitionID { get; set; }


      public virtual PriceDefinition PriceDefinition { get; set; }
      public virtual IList<PriceForAddOn> PriceForAddOns { get; set; }      // Alle toeslagen.
   }
}

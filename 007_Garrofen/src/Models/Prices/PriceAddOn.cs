using Garrofen.Data.Interfaces;
using System;
using System.Collections.Generic;

namespace Garrofen.Models.Prices
{
	/// <summary>
	/// Toeslag op de prijs.
	/// Kan wiorden gekoppeld aan een print. 
	/// Na het definieren, kan het gekoppeld worden aan prijzen.
	/// </summary>
	public class PriceAddOn : IBusinessEntity, IIsDeleted
   {
      /// <summary>
      /// Only PriceDefinitionAddOns starts empty; the other three link lists stay null until they
      /// are loaded.
      /// </summary>
      public PriceAddOn()
      {
			PriceDefinitionAddOns = new List<PriceDefinitionAddOn>();
      }
      public int ID { get; set; }
      public string Name { get; set; }        // Naam van het toeslag.
      /// <summary>
      /// Says how AddOnAmount is read: as a percentage or as a fixed sum; Invalid means not yet
      /// set.
      /// </summary>
      public AddOnType AddOnType { get; set; }        // Percentage, of vast bedrag.
      /// <summary>
      /// Its meaning rests on AddOnType: 10 is ten percent for Percentage and an amount of 10 for
      /// Fixed.
      /// </summary>
      public decimal AddOnAmount { get; set; }
		/// <summary>
		/// A soft delete: the delete time, and null while the add-on is live.
		/// </summary>
		public DateTime? IsDeleted { get; set; }

		public virtual IList<PriceDefinitionAddOn> PriceDefinitionAddOns { get; set; }        // Alle prijsdefinities gekoppeld aan dit toeslag.
      public virtual IList<PriceValueAddOn> PriceValueAddOns { get; set; }        // Alle prijswaarden gekoppeld aan dit toeslag.
      public virtual IList<PriceForStayPeriodAddOn> PriceForPeriodAddOns { get; set; }        // Alle prijsperiodes gekoppeld aan dit toeslag.
      public virtual IList<PriceForAddOn> PriceForAddOns { get; set; }        // Alle objecten gekoppeld aan dit toeslag.
   }
}

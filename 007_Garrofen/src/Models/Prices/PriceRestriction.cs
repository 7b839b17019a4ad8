/*
 * Stay rules for one price definition: weekdays as flags, an optional minimum and maximum stay,
 * and whether arrival and departure are allowed.
 */
using Garrofen.Data.Interfaces;
using Garrofen.Data.Models;

namespace Garrofen.Models.Prices
{
	/// <summary>
	/// Beperkingen die voor deze prijsdefinitie gelden.
	/// </summary>
	public class PriceRestriction : IBusinessEntity
   {
		/// <summary>
		/// Both flags start true, so a new restriction blocks neither arrival nor departure until
		/// they are set.
		/// </summary>
		public PriceRestriction()
		{
         IsDepartureAllowed = true;
         IsArrivalAllowed = true;
      }
		public int ID { get; set; }
      public DaysOfWeek DaysOfWeek { get; set; }
      public int PriceDefinitionID { get; set; }
      public int? MinStay { get; set; }
      public int? MaxStay { get; set; }
      public bool IsDepartureAllowed { get; set; }
      public bool IsArrivalAllowed { get; set; }

      public virtual PriceDefinition PriceDefinition { get; set; }
   }
}

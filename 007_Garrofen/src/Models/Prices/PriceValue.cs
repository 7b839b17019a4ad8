using Garrofen.Data.Interfaces;
using System.Collections.Generic;
using System.ComponentModel.DataAnnotations.Schema;

namespace Garrofen.Models.Prices
{
	/// <summary>
	/// Alle prijzen geboekt voor periodes.
	/// </summary>
	public class PriceValue : IBusinessEntity
   {
      /// <summary>
      /// One price line inside a definition, either a base price or an extra for a type of person.
      /// </summary>
      public int ID { get; set; }

      public int PriceDefinitionID { get; set; }
      /// <summary>
      /// Not stored in the database; it is only filled for display.
      /// </summary>
      [NotMapped]
      public string Name { get; set; }
      public int? GroupID { get; set; }                               // Iwntegratie
      public int? ObjectID { get; set; }                               // Iwntegratie
      public bool IsBasePrice { get; set; }                            // Of het om de basisprijs gaat.
      public PersonType PersonType { get; set; }                            // Soort default principe.
      /// <summary>
      /// Counting of persons for this value starts at this number, as in the per-person extras of
      /// PersonType.
      /// </summary>
      public int CountPersonsFrom { get; set; }                            // Wanneer er begint met "extra prijs per persoon".

      public virtual IList<PriceForStayPeriod> PriceForStayPeriod { get; set; }         // Alle opgesplitste waardes.
      public virtual IList<PriceValueAddOn> PriceValueAddOns { get; set; }          // Alle toeslagen.
      public virtual PriceDefinition PriceDefinition { get; set; }          // De definitie behorende bij deze waarde.
   }
}

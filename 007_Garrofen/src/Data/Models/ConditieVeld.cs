/*
 * Fields a condition can test: person and age-group counts, nights, pets, reservation, arrival and
 * departure dates, and arrival or departure day.
 */
namespace Garrofen.Data.Models
{
   public enum ConditieVeld
   {
      AantalPersonen,
      AantalNachten,
      DatumReservering,
      DatumAankomst,
      DatumVertrek,
      AantalHuisdieren,
      AantalKinderen,
      AantalVolwassen,
      AantalSenior,
      AantalBaby,
      AantalJongeren,
      AankomstDag,
      VertrekDag
   }
}

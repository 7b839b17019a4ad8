namespace Garrofen.Data.Models
{
	public enum TaakSoort
	{
      /// <summary>
      /// Numbered in order from 0.
      /// </summary>
      VerstuurBrief,
      VerstuurBevestiging,
      VerstuurFactuur,
      BerichtOpTaaklijst,
      VerstuurRapport,
      VerstuurExcel,
      VerstuurCsv,
      VerwijderOptie
   }
}

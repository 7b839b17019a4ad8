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
      VerwijderOptie,
      /// <summary>
      /// Names 032's ProvideTaskexecutor runs tasks by: the contract letter, the option-expiry
      /// confirmation and the alteration invoice are the letter, confirmation and invoice tasks;
      /// the option, cancellation, incomplete-options and downgrade mails are kinds of their own.
      /// </summary>
      EmailContract = VerstuurBrief,
      EmailOptionExpire = VerstuurBevestiging,
      EmailAlterationForCustomer = VerstuurFactuur,
      RemoveOption = VerwijderOptie,
      EmailOption = 8,
      EmailCancel = 9,
      EmailIncompleteOptions = 10,
      EmailDowngrade = 11,
      /// <summary>
      /// As 012's task editor writes them: Brief is the letter task; the others are kinds of their
      /// own.
      /// </summary>
      Brief = VerstuurBrief,
      Classificatie = 12,
      Verschoon = 13,
      MailOverzicht = 14,
      MailKoppelDocument = 15,
      GoogleCalendar = 16,
      MailOpHerinnering = 17,
      Mail = 18
   }
}

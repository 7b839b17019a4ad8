/*
 * Query answered with a SubmitReservationResult. Every field is a string except the int person
 * count, so dates and contact details arrive as text, and this type validates none of their
 * formats.
 */
using Garrofen.Messaging.Interfaces;


namespace Garrofen.Business.Requests
{
	/// <summary>
	/// Plaatst een reservering in de prospecttabel, Met eventueel directe verwerking naar boekingstabel
	/// </summary>
	public class SendReservationRequest : IRespondWith<SubmitReservationResult>
    {
        public string aankomst { get; set; }  //1
        public string vertrek { get; set; }  //2
        /// <summary>
        /// This is the only non-string field, and it defaults to 0 when unset.
        /// </summary>
        public int aantalPersonen { get; set; }  //3 
        public string extraInfo { get; set; }  //4 
        public string contactpersoon { get; set; }  //5
        public string adres { get; set; }  //6
        public string woonplaats { get; set; }  //7
        public string postcode { get; set; }  //8
        public string land { get; set; }  //9
        public string telefoon { get; set; }  //10
        public string email { get; set; }  //11
        public string betaler { get; set; }  //12
        public string bank { get; set; }  //13
        public string iban { get; set; }  //14
        public string bic { get; set; }  //15
        public string opmerkingen { get; set; }  //16

    }
}

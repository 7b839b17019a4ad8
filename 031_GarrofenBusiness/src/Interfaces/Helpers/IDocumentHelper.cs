/*
 * Generates documents and letters from a GenerateDocumentRequest for a BusinessType. It also
 * renders a reservation layout to HTML, prepares a Reservering by id, and mail-merges text and
 * report HTML into a DevExpress RichEditDocumentServer.
 */
using System.Threading.Tasks;
using Garrofen.Business.Interfaces.Requests.Documents;
using Garrofen.Data;
using Garrofen.Data.Models;
using DevExpress.XtraRichEdit;

namespace Garrofen.Business.Interfaces.Helpers;

public interface IDocumentHelper
{
    Task GenerateDocument(GenerateDocumentRequest message, BusinessType type);

    Task<string> GenerateDocumentHTML(int reservation, ReserveringLayoutTaal layout);
    Reservering PrepareReservation(int reservationID);

    Task GenerateBrief(GenerateDocumentRequest message, BusinessType type);

    RichEditDocumentServer MailMerge(string text, Reservering reservation, InstellingenOnline onlineSettings, Instelling settings,
        string reportHTML);
}

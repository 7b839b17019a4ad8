/*
 * Request and response DTOs that ask for a document for a reservation. The document is chosen by
 * generate type, document type and its id, an identifier and a reservation status. The response
 * holds only ResponseStatus, so no document data comes back here.
 */
using ServiceStack;
using Garrofen.Models;

namespace Garrofen.Web.Api.ServiceModel
{
	[HasUserRights("Planbord.Reserveringen")]
	[Route("/RequestDocument")]
	[Authenticate]
	[OpenDatabase]
	public class RequestDocument : IReturn<RequestDocumentResponse>
	{
		public DocumentGenerateType GenerateType { get; set; }
		public DocumentType DocumentType { get; set; }
		public int DocumentTypeId { get; set; }
		public int ReservationId { get; set; }
		public string DocumentIdentifier { get; set; }
		public int ReservationStatusId { get; set; }
    }

	public class RequestDocumentResponse
	{
		public ResponseStatus ResponseStatus { get; set; }
	}
}

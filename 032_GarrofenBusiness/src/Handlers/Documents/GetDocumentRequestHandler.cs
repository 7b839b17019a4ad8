/*
 * Resolves a generated document by its identifier and returns its display name together with a
 * public blob URL that expires after one day.
 */
using System;
using System.Data.Entity;
using System.Linq;
using System.Threading.Tasks;
using Garrofen.Business.Interfaces.Models;
using Garrofen.Business.Requests;
using Garrofen.Data;
using Garrofen.Data.Interfaces;
using Garrofen.Gateways.Interfaces.StorageBlob;
using Garrofen.Messaging.Interfaces;
using ServiceStack.Logging;


namespace Garrofen.Business.Handlers.Documents
{
	public class GetDocumentRequestHandler : IHandleAsync<GetDocumentRequest, Document>
	{
		private readonly IUnitOfWork _unitOfWork;
		private readonly ILog _logger;
		private readonly IStorageBlobGateway _storageBlobGateway;

		public GetDocumentRequestHandler(IUnitOfWork unitOfWork, IStorageBlobGatewayProvider storageBlobGatewayprovider)
		{
			_unitOfWork = unitOfWork;
			_logger = LogManager.GetLogger(GetType());
			
			// This handler reads from the Documents container, unlike the send handler, which
			// downloads from GeneratedDocuments.
			_storageBlobGateway = storageBlobGatewayprovider.GetBlobGateway(StorageBlobGatewayType.Documents);
		}
		
		public async Task<Document> Handle(GetDocumentRequest message)
		{
			var generatedDocument = await _unitOfWork.GeneratedDocument
				.AsNoTracking()
				.Where(x => x.DocumentIdentifier == message.DocumentIdentifier)
				.SingleOrDefaultAsync();

			// The expiry uses local time: a request at 10:00 yields a link that is valid until
			// 10:00 the next day.
			var url = _storageBlobGateway.GetPublicUrl(generatedDocument.FileName, DateTime.Now.AddDays(1));

			return new Document
			{
				DisplayName = generatedDocument.DisplayName,
				Url = url
			};
		}
	}
}

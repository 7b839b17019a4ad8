/*
 * Queues an email for sending. It first uploads the RTF body to the emails blob container under a
 * path of the form <database>/<new guid>.rtf. Under a lock it then sets the secret, database and
 * server headers, serializes an EmailGenerateQueueMessage carrying the recipients, subject, layout
 * IDs and that path as ContentFilename, and posts it to the requestemail endpoint. The send
 * handler reads ContentFilename back through DownloadTextAsync on the emails gateway.
 */
using System;
using System.Net.Http;
using System.Text;
using System.Threading.Tasks;
using Garrofen.Business.Interfaces.DocumentsGenerateCommand;
using Garrofen.Business.Interfaces.Helpers;
using Garrofen.Business.Requests;
using Garrofen.Data;
using Garrofen.Data.Interfaces;
using Garrofen.Gateways.Interfaces.StorageBlob;
using Garrofen.Messaging.Interfaces;
using Microsoft.Extensions.Configuration;
using ServiceStack;
using ServiceStack.Text;

namespace Garrofen.Business.Handlers.Documents
{
	public class RequestSendEmailRequestHandler : IHandleAsync<RequestSendEmailRequest>
	{
		private readonly IStorageBlobGateway _storageBlobGateway;
		private readonly HttpClient _httpclient;
		private readonly IHaveConnectionString _connectionString;
		private readonly IConfiguration _configuration;
		private readonly IUnitOfWork _unitOfWork;


		public RequestSendEmailRequestHandler(IProvideHttpClient httpClientProvider, IStorageBlobGatewayProvider storageBlobGatewayprovider
			, IHaveConnectionString connectionString, IUnitOfWork unitOfWork, IConfiguration configuration)
		{
			_httpclient = httpClientProvider.GetClient(HttpClientType.Smtp2WebApi);
			_storageBlobGateway = storageBlobGatewayprovider.GetBlobGateway(StorageBlobGatewayType.Emails);
			_connectionString = connectionString;
			_configuration = configuration;
			_unitOfWork = unitOfWork;
		}

		/// <summary>
		/// This lock is a separate static from the one in RequestDocumentRequestHandler, so
		/// requests from the two handlers do not block each other.
		/// </summary>
		private static object _locker = new object();

		
		public async Task Handle(RequestSendEmailRequest message)
		{
			var containerPath = "";

			// The database-name prefix keeps bodies for different databases apart, and the GUID
			// makes each file name unique.
			containerPath += $"{_unitOfWork.DatabaseName}/";

			containerPath += $"{Guid.NewGuid()}.rtf";

			// The upload is awaited before the lock because C# does not allow await inside a lock
			// block.
			await _storageBlobGateway.UploadTextAsync(containerPath, message.ContentRtfText);

			lock (_locker)
			{
				// Remove before Add keeps exactly one value per header; Add would otherwise append
				// a second value.
				_httpclient.DefaultRequestHeaders.Remove("WebApiSecret");
				_httpclient.DefaultRequestHeaders.Remove("databaseName");
				_httpclient.DefaultRequestHeaders.Remove("serverName");

				_httpclient.DefaultRequestHeaders.Add("WebApiSecret", _configuration["WebResportsSecret"]);
				_httpclient.DefaultRequestHeaders.Add("databaseName", _connectionString.Database);
				_httpclient.DefaultRequestHeaders.Add("serverName", _connectionString.Server);

				using (JsConfig.With(
					new Config {
						TreatEnumAsInteger = true,
					}))
				{
					// Enums in this payload are serialized as integers within the JsConfig scope.
					var actionUrl = _configuration["WebReportsUrl"] + "requestemail/";
					var data = new EmailGenerateQueueMessage
						{
							DocumentIdentifier = message.DocumentIdentifier,
							DocumentType = message.DocumentType,
							DocumentTypeID = message.DocumentTypeID,
							ReservationID = message.ReservationID,
							ReservationStatus = message.ReservationStatus,
							ToEmailAddress = message.ToEmailAddress,
							CcEmailAddress = message.CcEmailAddress,
							ShouldBccUser = message.ShouldBccUser,
							Subject = message.Subject,
							ContentFilename = containerPath,
							AttachmentLayoutIds = message.AttachmentLayoutIds,
						}
						.ToJson();

					// The post is started but not awaited, so Handle completes before the request
					// finishes.
					_httpclient.PostAsync(actionUrl,
						new StringContent(data, Encoding.UTF8,
							"application/json")); //CONTENT-TYPE header								
				}
			}
		}
	}
}

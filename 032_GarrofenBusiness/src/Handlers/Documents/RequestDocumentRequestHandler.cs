/*
 * Forwards a document-generation request to the web reports service. Under a static lock it
 * rewrites the secret, database and server headers on the HttpClient's default headers, serializes
 * a DocumentGenerateQueueMessage with enums as integers, and posts the JSON to the requestdocument
 * endpoint.
 */
using System.Net.Http;
using System.Text;
using System.Threading.Tasks;
using Garrofen.Business.Helpers;
using Garrofen.Business.Interfaces.DocumentsGenerateCommand;
using Garrofen.Business.Interfaces.Helpers;
using Garrofen.Business.Requests;
using Garrofen.Data.Interfaces;
using Garrofen.Messaging.Interfaces;
using Microsoft.Extensions.Configuration;
using ServiceStack;
using ServiceStack.Logging;
using ServiceStack.Text;

namespace Garrofen.Business.Handlers.Documents
{
	public class RequestDocumentRequestHandler : IHandleAsync<RequestDocumentRequest>
	{
		private readonly ILog _logger;
		private readonly IHaveConnectionString _connectionString;
		private readonly IConfiguration _configuration;
		private readonly HttpClient _httpclient;

		public RequestDocumentRequestHandler(IHaveConnectionString connectionString, IProvideHttpClient httpClientProvider, IConfiguration configuration)
		{
			_logger = LogManager.GetLogger(GetType());
			_connectionString = connectionString;
			_configuration = configuration;
			_httpclient = httpClientProvider.GetClient(HttpClientType.Smtp2WebApi);
		}

		/// <summary>
		/// This static lock serializes header rewriting and posting across all instances of this
		/// handler, because the headers are set on the client's default header collection.
		/// </summary>
		private static object _locker = new object();

		public async Task Handle(RequestDocumentRequest message)
		{
			lock (_locker)
			{
				// Remove comes first because Add appends another value to an existing header
				// instead of replacing it.
				_httpclient.DefaultRequestHeaders.Remove("WebApiSecret");
				_httpclient.DefaultRequestHeaders.Remove("databaseName");
				_httpclient.DefaultRequestHeaders.Remove("serverName");

				_httpclient.DefaultRequestHeaders.Add("WebApiSecret", _configuration["WebResportsSecret"]);
				_httpclient.DefaultRequestHeaders.Add("databaseName", _connectionString.Database);
				_httpclient.DefaultRequestHeaders.Add("serverName", _connectionString.Server);


				// JsConfig.With limits the integer-enum setting to this block, so DocumentType and
				// GenerateType are serialized as numbers.
				using (JsConfig.With(
					new Config {
						TreatEnumAsInteger = true,
					}))
				{
					var actionUrl = _configuration["WebReportsUrl"] + "requestdocument/";
				

					var data = new DocumentGenerateQueueMessage
						{
							DocumentIdentifier = message.DocumentIdentifier,
							DocumentType = message.DocumentType,
							DocumentTypeID = message.DocumentTypeId,
							GenerateType = message.GenerateType,
							ReservationID = message.ReservationId,
							ReservationStatus = message.ReservationStatus,
						}
						.ToJson();

					// The returned task is not awaited, so Handle completes without seeing the
					// response or any HTTP error.
					_httpclient.PostAsync(actionUrl,
						new StringContent(data, Encoding.UTF8,
							"application/json")); //CONTENT-TYPE header								
				}
			}
		}
	}
}
